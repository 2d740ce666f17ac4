/*
 * Exposes one on/off switch that reads and writes the DWORD "No Modify Accts" under
 * HKEY_CURRENT_USER, writing 1 for on and 0 for off.
 */
using System;
using Microsoft.Win32;

namespace MailTweakers
{
    /// <summary>
    /// Stops the user from changing the mail accounts in Windows Mail.
    /// </summary>
    public class AccountChanes : Interfaces.IBooleanTweaker
    {
        #region IBooleanTweaker Members

        public string Name
        {
            get { return Localizator.SG.Get(1890, "Disable account-changes in Windows Mail"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        public bool Value
        {
            // The key path and value name are repeated in the setter, so both accessors must
            // change together.
            get { return RegistryHelper.GetValue(Registry.CurrentUser, @"Software\Microsoft\Windows Mail", "No Modify Accts", 0, true); }
            set { RegistryHelper.SetValue(Registry.CurrentUser, @"Software\Microsoft\Windows Mail", "No Modify Accts", value ? 1 : 0, RegistryValueKind.DWord); }
        }

        #endregion
    }
}
