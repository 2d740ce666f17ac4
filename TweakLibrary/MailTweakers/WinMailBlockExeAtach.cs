/*
 * Exposes one on/off switch over the DWORD "Safe Attachments" in the Mail key, writing 1 for on
 * and 0 for off.
 */
using System;
using Microsoft.Win32;

namespace MailTweakers
{
    /// <summary>
    /// Makes Windows Mail block the attachments that could hold a virus.
    /// </summary>
    public class WinMailBlockExeAtach : Interfaces.IBooleanTweaker
    {
        #region IBooleanTweaker Members

        public string Name
        {
            get { return Localizator.SG.Get(2179, "Block Executable Atachments"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        public bool Value
        {
            // Shares the Mail key with HttpInWindowsMail but, unlike it, uses the direct 1-for-on
            // mapping and passes true to the reading helper.
            get { return RegistryHelper.GetValue(Registry.CurrentUser, @"Software\Microsoft\Windows Mail\Mail", "Safe Attachments", 0, true); }
            set { RegistryHelper.SetValue(Registry.CurrentUser, @"Software\Microsoft\Windows Mail\Mail", "Safe Attachments", value ? 1 : 0, RegistryValueKind.DWord); }
        }

        #endregion
    }
}
