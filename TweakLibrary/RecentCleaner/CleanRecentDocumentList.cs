/*
 * Wipes the recent-documents history in two places: first Explorer's RecentDocs key in the current
 * user's registry, then the contents of the user's Recent folder.
 */
using System;
using System.Collections.Generic;
using Interfaces;
using Microsoft.Win32;


namespace RecentCleaner
{
    /// <summary>
    /// Clears recently used files
    /// </summary>
   public class CleanRecentDocumentList: IProgramsLauncher
    {
        #region IProgramsLauncher Members

        public string Name
        {
            get { return Localizator.SG.Get(1899, "Clean Recent Document List"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        public void Launch()
        {
            RegistryHelper.DeleteKey(Registry.CurrentUser, @"Software\Microsoft\Windows\CurrentVersion\Explorer\RecentDocs");
            // The Recent folder path comes from Environment.GetFolderPath, and emptying the folder
            // is left to FolderCleaner.Clear.
            FolderCleaner.Clear(Environment.GetFolderPath(Environment.SpecialFolder.Recent));
        }



        #endregion
    }
}
