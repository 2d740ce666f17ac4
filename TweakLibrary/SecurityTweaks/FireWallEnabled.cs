/*
 * Reads and sets EnableFirewall in the standard profile of the firewall policy kept under the
 * SharedAccess service key, where true turns the firewall on.
 */
using System;
using Microsoft.Win32;

namespace SecurityTweaks
{
    /// <summary>
    /// Turns Windows Firewall on (standard profile).
    /// </summary>
    public class FireWallEnabled : Interfaces.IBooleanTweaker
    {
        #region IBooleanTweaker Members

        public string Name
        {
            get { return Localizator.SG.Get(2001, "Firewall Enabled"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        public bool Value
        {
            // The fourth argument to GetValue is 1 here, where most tweaks pass 0. The setter
            // writes DWORD 1 for true and 0 for false to the same machine-wide value.
            get { return RegistryHelper.GetValue(Registry.LocalMachine, @"SYSTEM\CurrentControlSet\Services\SharedAccess\Parameters\FirewallPolicy\StandardProfile", "EnableFirewall", 1, true); }
            set { RegistryHelper.SetValue(Registry.LocalMachine, @"SYSTEM\CurrentControlSet\Services\SharedAccess\Parameters\FirewallPolicy\StandardProfile", "EnableFirewall", value ? 1 : 0, RegistryValueKind.DWord); }
        }

        #endregion
    }
}
