/*
 * Maps the current user's NoWinKeys Explorer policy onto a boolean. Reading passes 0 as the
 * default, and writing stores 1 or 0 as a DWORD.
 */
using System;
using Microsoft.Win32;

namespace SecurityTweaks
{
    /// <summary>
    /// Turns off the shortcuts of the Windows key.
    /// </summary>
    public class DisableWindowsHotkeys: Interfaces.IBooleanTweaker
    {
        #region IBooleanTweaker Members

        public string Name
        {
            get { return Localizator.SG.Get(1981, "Disable Windows Hotkeys"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        public bool Value
        {
            get { return RegistryHelper.GetValue(Registry.CurrentUser, @"Software\Microsoft\Windows\CurrentVersion\Policies\Explorer", "NoWinKeys", 0, true); }
            // False writes 0 instead of deleting the value, so the policy value stays present but
            // is set to off.
            set { RegistryHelper.SetValue(Registry.CurrentUser, @"Software\Microsoft\Windows\CurrentVersion\Policies\Explorer", "NoWinKeys", value ? 1 : 0, RegistryValueKind.DWord); }
        }

        #endregion
    }
}
