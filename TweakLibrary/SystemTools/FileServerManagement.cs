/*
 * Opens the File Server Management console by starting mmc.exe with filesvr.msc. The class carries
 * VistaOnlyAttribute.
 */
using System;
using System.Diagnostics;

namespace SystemTools
{
    /// <summary>
    /// Opens the File Server Management console.
    /// </summary>
    [Interfaces.VistaOnlyAttribute()]
    public class FileServerManagement: Interfaces.IProgramsLauncher
    {
        #region IProgramsLauncher Members

        public string Name
        {
            get { return Localizator.SG.Get(2000, "File Server Management"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        public void Launch()
        {
            // Launch starts the console and returns at once, without waiting for it or reading how
            // it ended.
            Process.Start("mmc.exe", "filesvr.msc");
        }

        #endregion
    }
}
