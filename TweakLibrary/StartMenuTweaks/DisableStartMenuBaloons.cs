/*
 * Reads and sets NoSMBalloonTip in the current user's Explorer policies, where true hides the
 * balloon tips on Start menu items.
 */
using System;
using Microsoft.Win32;

namespace StartMenuTweaks
{
    /// <summary>
    /// Hides the balloon tips of the Start menu items.
    /// </summary>
    public class DisableStartMenuBaloons : Interfaces.IBooleanTweaker
    {
        #region IBooleanTweaker Members

        public string Name
        {
            get { return Localizator.SG.Get(1969, "Disable Start Menu balloons"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        public bool Value
        {
            get { return RegistryHelper.GetValue(Registry.CurrentUser, @"Software\Microsoft\Windows\CurrentVersion\Policies\Explorer", "NoSMBalloonTip", 0, true); }
            // Writes DWORD 1 for true and 0 for false. This value is separate from NoStartBanner,
            // which DisableStartButtonBaloons uses for the Start button itself.
            set { RegistryHelper.SetValue(Registry.CurrentUser, @"Software\Microsoft\Windows\CurrentVersion\Policies\Explorer", "NoSMBalloonTip", value ? 1 : 0, RegistryValueKind.DWord); }
        }

        #endregion
    }
}
