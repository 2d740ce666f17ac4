/*
 * Offers a one-shot action that deletes the browser's TypedURLs key under HKEY_CURRENT_USER
 * through RegistryHelper.
 */
using System;
using Microsoft.Win32;

namespace RecentCleaner
{
    /// <summary>
    /// Clears the addresses typed into Internet Explorer's address bar.
    /// </summary>
    public class CleanIEWebAddresses : Interfaces.IProgramsLauncher
    {
        #region IProgramsLauncher Members

        public string Name
        {
            get { return Localizator.SG.Get(2127, "Clean Internet All Typed Web Addresses"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        public void Launch()
        {
            // Removes all typed addresses together with no confirmation, so one call to Launch
            // clears them.
            RegistryHelper.DeleteKey(Registry.CurrentUser, @"Software\Microsoft\Internet Explorer\TypedURLs");
        }



        #endregion

    }
}
