/*
 * Clears the media player's recent-file list by deleting one key under the current user's hive. It
 * is an action run on demand, not a setting with an on/off state.
 */
using System;
using Microsoft.Win32;

namespace RecentCleaner
{
    /// <summary>
    /// Clears the media player's list of recently played files.
    /// </summary>
    public class CleanMPFileMenu : Interfaces.IProgramsLauncher
    {
        #region IProgramsLauncher Members

        public string Name
        {
            get { return Localizator.SG.Get(2128, "Clean Items from 'Media Player' recent File Menu"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        public void Launch()
        {
            // The whole RecentFileList key is deleted, not only the values inside it.
            RegistryHelper.DeleteKey(Registry.CurrentUser, @"Software\Microsoft\MediaPlayer\Player\RecentFileList");
        }

        #endregion
    }
}
