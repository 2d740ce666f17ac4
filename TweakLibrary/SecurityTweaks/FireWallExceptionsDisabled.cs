/*
 * Reads and sets DoNotAllowExceptions in the firewall's standard profile, beside the
 * EnableFirewall value used by FireWallEnabled. True blocks every exception.
 */
using System;
using Microsoft.Win32;

namespace SecurityTweaks
{
    /// <summary>
    /// Makes Windows Firewall allow no exceptions (standard profile).
    /// </summary>
    public class FireWallExceptionsDisabled : Interfaces.IBooleanTweaker
    {
        #region IBooleanTweaker Members

        public string Name
        {
            get { return Localizator.SG.Get(1985, "Don't Allow Firewall Exceptions"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        public bool Value
        {
            get { return RegistryHelper.GetValue(Registry.LocalMachine, @"SYSTEM\CurrentControlSet\Services\SharedAccess\Parameters\FirewallPolicy\StandardProfile", "DoNotAllowExceptions", 0, true); }
            // Writes DWORD 1 for true and 0 for false under HKEY_LOCAL_MACHINE, so the change is
            // machine-wide and usually needs administrator rights. Only the standard profile is
            // touched.
            set { RegistryHelper.SetValue(Registry.LocalMachine, @"SYSTEM\CurrentControlSet\Services\SharedAccess\Parameters\FirewallPolicy\StandardProfile", "DoNotAllowExceptions", value ? 1 : 0, RegistryValueKind.DWord); }
        }

        #endregion
    }
}
