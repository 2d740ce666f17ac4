/*
 * Deletes the filemenu key under the current user's archiver settings, which drops the recent
 * archive list in one step.
 */
using System;
using Microsoft.Win32;

namespace RecentCleaner
{
    /// <summary>
    /// Clears WinZip's list of recently opened archives.
    /// </summary>
    public class CleanWinZipFileMenu : Interfaces.IProgramsLauncher
    {

        #region IProgramsLauncher Members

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
            // The whole key goes, so all of its entries are removed at once, and the sibling
            // settings keys are left alone.
            RegistryHelper.DeleteKey(Registry.CurrentUser, @"Software\Nico Mak Computing\WinZip\filemenu");
        }


        #endregion
    }
}
