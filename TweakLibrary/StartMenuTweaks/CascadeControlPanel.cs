/*
 * Turns Explorer's CascadeControlPanel setting into a switch, stored as a "yes" or "no" string
 * under the current user's Advanced key.
 */
using System;
using Microsoft.Win32;

namespace StartMenuTweaks
{
    /// <summary>
    /// Shows Control Panel in the Start menu as a menu of its items.
    /// </summary>
    public class CascadeControlPanel : Interfaces.IBooleanTweaker
    {
        #region IBooleanTweaker Members

        public string Name
        {
            get { return Localizator.SG.Get(1896, "Cascade 'Control Panel'"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        public bool Value
        {
            // Only "yes" in any letter case reads as true. The read passes "no" as its default,
            // and Convert.ToString turns null into an empty string, which reads as false.
            get { return string.Equals(Convert.ToString(RegistryHelper.GetValue(Registry.CurrentUser, @"Software\Microsoft\Windows\CurrentVersion\Explorer\Advanced", "CascadeControlPanel", "no")), "yes", StringComparison.OrdinalIgnoreCase); }
            set { RegistryHelper.SetValue(Registry.CurrentUser, @"Software\Microsoft\Windows\CurrentVersion\Explorer\Advanced", "CascadeControlPanel", value ? "yes" : "no", RegistryValueKind.String); }
        }

        #endregion
    }
}
