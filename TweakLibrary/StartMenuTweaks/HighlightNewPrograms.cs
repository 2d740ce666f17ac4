/*
 * Reads and sets Start_NotifyNewApps in Explorer's Advanced settings for the current user, where
 * true highlights newly installed programs.
 */
using System;
using Microsoft.Win32;

namespace StartMenuTweaks
{
    /// <summary>
    /// Highlights newly installed programs in the Start menu.
    /// </summary>
    public class HighlightNewPrograms : Interfaces.IBooleanTweaker
    {
        public string Name
        {
            get { return Localizator.SG.Get(2070, "Highlight New Programs"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }


        public bool Value
        {
            // The fourth argument to GetValue is 1 here, where the policy tweaks pass 0. The
            // setter writes DWORD 1 for true and 0 for false.
            get { return RegistryHelper.GetValue(Registry.CurrentUser, @"Software\Microsoft\Windows\CurrentVersion\Explorer\Advanced", "Start_NotifyNewApps", 1, true); }
            set { RegistryHelper.SetValue(Registry.CurrentUser, @"Software\Microsoft\Windows\CurrentVersion\Explorer\Advanced", "Start_NotifyNewApps", value ? 1 : 0, RegistryValueKind.DWord); }
        }
    }
}
