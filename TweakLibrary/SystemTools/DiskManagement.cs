/*
 * Opens Disk Management by starting mmc.exe with diskmgmt.msc.
 */
using System;
using System.Diagnostics;

namespace SystemTools
{
    /// <summary>
    /// Opens the Disk Management console.
    /// </summary>
    public class DiskManagement : Interfaces.IProgramsLauncher
    {
        #region IProgramsLauncher Members

        public string Name
        {
            get { return Localizator.SG.Get(1983, "Disk Manager"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        public void Launch()
        {
            // mmc.exe is started with the console file as its only argument, and Launch does not
            // wait for the console to close.
            Process.Start("mmc.exe", "diskmgmt.msc");
        }

        #endregion
    }
}
