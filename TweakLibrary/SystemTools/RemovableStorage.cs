/*
 * Opens the Removable Storage console by starting mmc.exe with ntmsmgr.msc.
 */
using System;
using System.Diagnostics;

namespace SystemTools
{
    /// <summary>
    /// Opens the Removable Storage console.
    /// </summary>
    public class RemovableStorage: Interfaces.IProgramsLauncher
    {
        #region IProgramsLauncher Members

        public string Name
        {
            get { return Localizator.SG.Get(2133, "Removable Storage"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        public void Launch()
        {
            // The console file is passed as mmc.exe's only argument, and Launch returns without
            // waiting for it.
            Process.Start("mmc.exe", "ntmsmgr.msc");
        }

        #endregion
    }
}
