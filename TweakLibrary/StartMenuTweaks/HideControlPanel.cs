/*
 * Hides Control Panel by writing Start_ShowControlPanel under Explorer's Advanced key. The number
 * stored there runs opposite to this switch.
 */
using System;
using Microsoft.Win32;

namespace StartMenuTweaks
{
    /// <summary>
    /// Hides Control Panel in the Start menu.
    /// </summary>
    public class HideControlPanel : Interfaces.IBooleanTweaker
    {
        #region IBooleanTweaker Members

        public string Name
        {
            get { return Localizator.SG.Get(2021, "Hide 'Control Panel'"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        public bool Value
        {
            get { return RegistryHelper.GetValue(Registry.CurrentUser, @"Software\Microsoft\Windows\CurrentVersion\Explorer\Advanced", "Start_ShowControlPanel", 1, false); }
            // True writes 0 and false writes 1. The getter passes default 1 and the flag false,
            // the opposite of the non-inverted tweaks, which pass 0 and true.
            set { RegistryHelper.SetValue(Registry.CurrentUser, @"Software\Microsoft\Windows\CurrentVersion\Explorer\Advanced", "Start_ShowControlPanel", value ? 0 : 1, RegistryValueKind.DWord); }
        }

        #endregion
    }
}
