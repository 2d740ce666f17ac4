/*
 * Reads and sets NoStartBanner in the current user's Explorer policies. True hides the Click here
 * to begin balloon on the Start button.
 */
using System;
using Microsoft.Win32;

namespace StartMenuTweaks
{
    /// <summary>
    /// Hides the "Click here to begin" balloon on the Start button.
    /// </summary>
    public class DisableStartButtonBaloons : Interfaces.IBooleanTweaker
    {
        #region IBooleanTweaker Members

        public string Name
        {
            get { return Localizator.SG.Get(1968, "Disable Start Button balloons"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        public bool Value
        {
            get { return RegistryHelper.GetValue(Registry.CurrentUser, @"Software\Microsoft\Windows\CurrentVersion\Policies\Explorer", "NoStartBanner", 0, true); }
            // Writes DWORD 1 for true and 0 for false. The getter reads back the same value name,
            // NoStartBanner, from the same key.
            set { RegistryHelper.SetValue(Registry.CurrentUser, @"Software\Microsoft\Windows\CurrentVersion\Policies\Explorer", "NoStartBanner", value ? 1 : 0, RegistryValueKind.DWord); }
        }

        #endregion
    }
}
