/*
 * Reads and sets the machine-wide NoAutoUpdate policy value, where true turns automatic updates
 * off.
 */
using System;
using Microsoft.Win32;

namespace SecurityTweaks
{
    /// <summary>
    /// Turns off automatic updates through the Windows Update policy.
    /// </summary>
    public class AutomaticUpdate : Interfaces.IBooleanTweaker
    {
        #region IBooleanTweaker Members

        public string Name
        {
            get { return Localizator.SG.Get(1894, "Disable Automatic Windows Vista Updates"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        public bool Value
        {
            get { return RegistryHelper.GetValue(Registry.LocalMachine, @"SOFTWARE\Policies\Microsoft\Windows\WindowsUpdate\AU", "NoAutoUpdate", 0, true); }
            // Writes DWORD 1 for true and 0 for false under HKEY_LOCAL_MACHINE, which usually
            // needs administrator rights. The same AU key also holds NoAUShutdownOption, which
            // InstallUpdatesOnShutdown uses.
            set { RegistryHelper.SetValue(Registry.LocalMachine, @"SOFTWARE\Policies\Microsoft\Windows\WindowsUpdate\AU", "NoAutoUpdate", value ? 1 : 0, RegistryValueKind.DWord); }
        }

        #endregion
    }
}
