/*
 * Exposes NoSMMyPictures in the current user's Explorer policies as a switch, storing DWORD 1 when
 * true and 0 when false.
 */
using System;
using Microsoft.Win32;

namespace StartMenuTweaks
{
    /// <summary>
    /// Removes Pictures from the Start menu.
    /// </summary>
    public class HidePictures : Interfaces.IBooleanTweaker
    {
        #region IBooleanTweaker Members

        public string Name
        {
            get { return Localizator.SG.Get(2047, "Hide Pictures"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        public bool Value
        {
            // Turning the switch off writes 0 instead of deleting the value, so the policy value
            // stays in the key in both states.
            get { return RegistryHelper.GetValue(Registry.CurrentUser, @"Software\Microsoft\Windows\CurrentVersion\Policies\Explorer", "NoSMMyPictures", 0, true); }
            set { RegistryHelper.SetValue(Registry.CurrentUser, @"Software\Microsoft\Windows\CurrentVersion\Policies\Explorer", "NoSMMyPictures", value ? 1 : 0, RegistryValueKind.DWord); }
        }

        #endregion
    }
}
