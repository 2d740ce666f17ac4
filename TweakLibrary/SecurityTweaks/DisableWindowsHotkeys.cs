using System;
using Microsoft.Win32;

namespace SecurityTweaks
{
    /// <summary>
    /// Boolean tweak under localization key 1981; Description always returns an empty string.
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
            set { RegistryHelper.SetValue(Registry.CurrentUser, @"Software\Microsoft\Windows\CurrentVersion\Policies\Explorer", "NoWinKeys", value ? 1 : 0, RegistryValueKind.DWord); }
        }

        #endregion
    }
}
