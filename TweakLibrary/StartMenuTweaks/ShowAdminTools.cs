/*
 * Reads and sets StartMenuAdminTools in Explorer's Advanced settings for the current user, stored
 * as the text yes or no. True shows Administrative Tools in the Start menu.
 */
using System;
using Microsoft.Win32;

namespace StartMenuTweaks
{
    /// <summary>
    /// Shows Administrative Tools in the Start menu.
    /// </summary>
    public class ShowAdminTools : Interfaces.IBooleanTweaker
    {
        #region IBooleanTweaker Members

        public string Name
        {
            get { return Localizator.SG.Get(2158, "Show 'Administrative Tools'"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        public bool Value
        {
            // Only yes in any letter case reads as true, so a stored no or an empty string reads
            // as false. The setter writes yes or no as REG_SZ, never a number.
            get { return string.Equals(Convert.ToString(RegistryHelper.GetValue(Registry.CurrentUser, @"Software\Microsoft\Windows\CurrentVersion\Explorer\Advanced", "StartMenuAdminTools", "no")), "yes", StringComparison.OrdinalIgnoreCase); }
            set { RegistryHelper.SetValue(Registry.CurrentUser, @"Software\Microsoft\Windows\CurrentVersion\Explorer\Advanced", "StartMenuAdminTools", value ? "yes" : "no", RegistryValueKind.String); }
        }

        #endregion
    }
}
