/*
 * Clears WordPad's recent-file list when launched, by deleting the Recent File List key under the
 * current user's hive.
 */
using System;
using Microsoft.Win32;

namespace RecentCleaner
{
    /// <summary>
    /// Clears WordPad's list of recently opened files.
    /// </summary>
    public class CleanWordPadFileMenu : Interfaces.IProgramsLauncher
    {
        #region IProgramsLauncher Members

        public string Name
        {
            get { return Localizator.SG.Get(2131, "Clean Items from 'WordPad' recent File Menu"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        public void Launch()
        {
            // Deleting the key removes every remembered file entry together. Launching again after
            // the key is gone asks the helper to delete a key that no longer exists.
            RegistryHelper.DeleteKey(Registry.CurrentUser, @"Software\Microsoft\Windows\CurrentVersion\Applets\Wordpad\Recent File List");
        }

        #endregion
    }
}
