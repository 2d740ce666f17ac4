/*
 * Empties the folders named by the TEMP and TMP environment variables, one after the other,
 * through FolderCleaner.Clear.
 */
using System;

namespace RecentCleaner
{
    /// <summary>
    /// Clear temp directories
    /// </summary>
    public class CleanTempFileMenu :	Interfaces.IProgramsLauncher
    {
        #region IProgramsLauncher Members

        public string Name
        {
            get { return Localizator.SG.Get(1900, "Clean all Temporary Folders"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        public void Launch()
        {
            // When both variables name the same folder, it is cleared twice. An unset variable
            // gives null, which is passed on to Clear as it is.
            foreach (string variable in new[] { "TEMP", "TMP" })
                FolderCleaner.Clear(Environment.GetEnvironmentVariable(variable));
        }


        #endregion
    }
}
