/*
 * Erases the commands that the Run box remembers by deleting the RunMRU key under the current
 * user's hive when launched.
 */
using System;
using Microsoft.Win32;

namespace RecentCleaner
{
    /// <summary>
    /// Clears the commands that the Run box remembers.
    /// </summary>
    public class CleanRunMenuItems : Interfaces.IProgramsLauncher
    {
        #region IProgramsLauncher Members

        public string Name
        {
            get { return Localizator.SG.Get(2129, "Clean Items from 'Run Menu'"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        public void Launch()
        {
            // Deleting the key drops every remembered entry at once, instead of removing its
            // values one by one.
            RegistryHelper.DeleteKey(Registry.CurrentUser, @"Software\Microsoft\Windows\CurrentVersion\Explorer\RunMRU");
        }


        #endregion
    }
}
