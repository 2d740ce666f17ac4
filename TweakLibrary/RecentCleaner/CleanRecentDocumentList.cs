using System;
using System.Collections.Generic;
using Interfaces;
using Microsoft.Win32;


namespace RecentCleaner
{
    /// <summary>
    /// Cleas recently used files
    /// </summary>
   public class CleanRecentDocumentList: IProgramsLauncher
    {
        #region IProgramsLauncher Members

        /// <summary>
        /// Launcher action under localization key 1899; the Description getter always yields an
        /// empty string here.
        /// </summary>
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
            FolderCleaner.Clear(Environment.GetFolderPath(Environment.SpecialFolder.Recent));
        }



        #endregion
    }
}
