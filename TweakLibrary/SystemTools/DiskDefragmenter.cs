/*
 * Starts dfrgui.exe, the Disk Defragmenter window, and the class is marked with
 * VistaOnlyAttribute.
 */
using System;
using System.Diagnostics;

namespace SystemTools
{
    /// <summary>
    /// Starts the Disk Defragmenter.
    /// </summary>
    [Interfaces.VistaOnlyAttribute()]
    public class DiskDefragmenter: Interfaces.IProgramsLauncher
    {
        #region IProgramsLauncher Members

        public string Name
        {
            get { return Localizator.SG.Get(1982, "Disk Defragmenter"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        public void Launch()
        {
            // Runs without arguments and returns at once. A failure to start the program surfaces
            // as a Win32Exception from Process.Start.
            Process.Start("dfrgui.exe");
        }

        #endregion
    }
}
