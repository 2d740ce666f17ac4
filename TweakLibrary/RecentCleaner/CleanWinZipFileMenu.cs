using System;
using Microsoft.Win32;

namespace RecentCleaner
{
    public class CleanWinZipFileMenu : Interfaces.IProgramsLauncher
    {

        #region IProgramsLauncher Members

        /// <summary>
        /// Launcher action that clears a recent list, localized under key 1901, with no
        /// description.
        /// </summary>
        public string Name
        {
            get { return Localizator.SG.Get(1901, "Clean Items from 'WinZip' recent File Menu"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        public void Launch()
        {
            RegistryHelper.DeleteKey(Registry.CurrentUser, @"Software\Nico Mak Computing\WinZip\filemenu");
        }


        #endregion
    }
}
