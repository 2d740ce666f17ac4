/*
 * Presents the machine-wide DisableSR policy as a switch, stored under the local machine hive as
 * DWORD 1 for true and 0 for false.
 */
using System;
using Microsoft.Win32;

namespace SecurityTweaks
{
    /// <summary>
    /// Turns off System Restore through its policy.
    /// </summary>
    public class DisableSystemRestore : Interfaces.IBooleanTweaker
    {
        #region IBooleanTweaker Members

        public string Name
        {
            get { return Localizator.SG.Get(1972, "Disable System Restore"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        public bool Value
        {
            get { return RegistryHelper.GetValue(Registry.LocalMachine, @"SOFTWARE\Policies\Microsoft\Windows NT\SystemRestore", "DisableSR", 0, true); }
            // Writing under HKEY_LOCAL_MACHINE affects every user, and the setter only succeeds if
            // the process has write access to that hive.
            set { RegistryHelper.SetValue(Registry.LocalMachine, @"SOFTWARE\Policies\Microsoft\Windows NT\SystemRestore", "DisableSR", value ? 1 : 0, RegistryValueKind.DWord); }
        }

        #endregion
    }
}
