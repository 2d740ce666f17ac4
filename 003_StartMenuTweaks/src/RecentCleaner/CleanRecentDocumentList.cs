using System;
using System.Collections.Generic;
using Interfaces;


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



        #endregion
    }
}
