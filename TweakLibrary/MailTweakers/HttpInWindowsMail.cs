/*
 * Exposes one on/off switch over the DWORD "HTTP Mail Enabled" with inverted sense: turning the
 * tweak on writes 0, and turning it off writes 1.
 */
using System;
using Microsoft.Win32;

namespace MailTweakers
{
    /// <summary>
    /// Turns off HTTP (web) mail accounts in Windows Mail.
    /// </summary>
    public class HttpInWindowsMail : Interfaces.IBooleanTweaker
    {
        #region IBooleanTweaker Members

        public string Name
        {
            get { return Localizator.SG.Get(2071, "Disable HTTP tags in Windows Mail"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        public bool Value
        {
            // Passes false where the other mail switches pass true, to match the setter's reversed
            // 0/1 mapping.
            get { return RegistryHelper.GetValue(Registry.CurrentUser, @"Software\Microsoft\Windows Mail\Mail", "HTTP Mail Enabled", 0, false); }
            set { RegistryHelper.SetValue(Registry.CurrentUser, @"Software\Microsoft\Windows Mail\Mail", "HTTP Mail Enabled", value ? 0 : 1, RegistryValueKind.DWord); }
        }

        #endregion
    }
}
