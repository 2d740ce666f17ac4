/*
 * Opens Computer Management through mmc.exe with compmgmt.msc.
 */
using System;
using System.Diagnostics;

namespace SystemTools
{
    /// <summary>
    /// Opens the Computer Management console.
    /// </summary>
    public class ComputerManager : Interfaces.IProgramsLauncher
    {
        #region IProgramsLauncher Members

        public string Name
        {
            get { return Localizator.SG.Get(1903, "Computer Management"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        public void Launch()
        {
            // Starts the console and returns at once. If mmc.exe cannot be started, Process.Start
            // throws Win32Exception to the caller.
            Process.Start("mmc.exe", "compmgmt.msc");
        }

        #endregion

    }
}
