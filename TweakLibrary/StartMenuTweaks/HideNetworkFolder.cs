/*
 * Reads and sets NoStartMenuNetworkPlaces in the current user's Explorer policies, where true
 * removes Network from the Start menu.
 */
using System;
using Microsoft.Win32;

namespace StartMenuTweaks
{
    /// <summary>
    /// Removes Network from the Start menu.
    /// </summary>
    public class HideNetworkFolder : Interfaces.IBooleanTweaker
    {
        #region IBooleanTweaker Members

        public string Name
        {
            get { return Localizator.SG.Get(2043, "Hide 'Network'"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        public bool Value
        {
            get { return RegistryHelper.GetValue(Registry.CurrentUser, @"Software\Microsoft\Windows\CurrentVersion\Policies\Explorer", "NoStartMenuNetworkPlaces", 0, true); }
            // Writes DWORD 1 for true and 0 for false. The getter reads back the same value name
            // from the same Policies\Explorer key.
            set { RegistryHelper.SetValue(Registry.CurrentUser, @"Software\Microsoft\Windows\CurrentVersion\Policies\Explorer", "NoStartMenuNetworkPlaces", value ? 1 : 0, RegistryValueKind.DWord); }
        }

        #endregion
    }
}
