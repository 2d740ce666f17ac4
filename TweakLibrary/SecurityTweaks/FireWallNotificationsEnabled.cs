/*
 * Binds the DisableNotifications value in the firewall's standard profile to a switch. True stores
 * 1, which turns notifications off, as the Name text says.
 */
using System;
using Microsoft.Win32;

namespace SecurityTweaks
{
    /// <summary>
    /// Stops Windows Firewall from telling the user when it blocks a program (standard profile).
    /// </summary>
    public class FireWallNotificationsEnabled : Interfaces.IBooleanTweaker
    {
        #region IBooleanTweaker Members

        public string Name
        {
            get { return Localizator.SG.Get(2003, "Disable Firewall Notifications"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        public bool Value
        {
            get { return RegistryHelper.GetValue(Registry.LocalMachine, @"SYSTEM\CurrentControlSet\Services\SharedAccess\Parameters\FirewallPolicy\StandardProfile", "DisableNotifications", 0, true); }
            // The value lives under the local machine hive in the service's parameters, so it is
            // shared by all users and needs write access there.
            set { RegistryHelper.SetValue(Registry.LocalMachine, @"SYSTEM\CurrentControlSet\Services\SharedAccess\Parameters\FirewallPolicy\StandardProfile", "DisableNotifications", value ? 1 : 0, RegistryValueKind.DWord); }
        }

        #endregion
    }
}
