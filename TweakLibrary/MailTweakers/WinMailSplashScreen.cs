/*
 * Exposes one on/off switch over the DWORD NoSplash in the Windows Mail key, writing 1 for on and
 * 0 for off.
 */
using System;
using Microsoft.Win32;

namespace MailTweakers
{
    /// <summary>
    /// Starts Windows Mail without its splash screen.
    /// </summary>
    public class WinMailSplashScreen : Interfaces.IBooleanTweaker
    {

        #region IBooleanTweaker Members

        public string Name
        {
            get { return Localizator.SG.Get(2180, "Disable Windows Mail splash screen"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        public bool Value
        {
            // Shares this key with AccountChanes. Both accessors repeat the path and value name,
            // so edit them together.
            get { return RegistryHelper.GetValue(Registry.CurrentUser, @"Software\Microsoft\Windows Mail", "NoSplash", 0, true); }
            set { RegistryHelper.SetValue(Registry.CurrentUser, @"Software\Microsoft\Windows Mail", "NoSplash", value ? 1 : 0, RegistryValueKind.DWord); }
        }

        #endregion
    }
}
