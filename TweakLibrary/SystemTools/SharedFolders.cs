/*
 * Opens Shared Folders by starting mmc.exe with fsmgmt.msc.
 */
using System;
using System.Diagnostics;

namespace SystemTools
{
    /// <summary>
    /// Opens the Shared Folders console.
    /// </summary>
    public class SharedFolders: Interfaces.IProgramsLauncher
    {
        #region IProgramsLauncher Members

        public string Name
        {
            get { return Localizator.SG.Get(2157, "Shared Folders") ; }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        public void Launch()
        {
            // Launch returns at once. If mmc.exe cannot be started, Process.Start throws
            // Win32Exception, which is not caught here.
            Process.Start("mmc.exe", "fsmgmt.msc");
        }

        #endregion
    }
}
