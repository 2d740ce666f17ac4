/*
 * Opens Print Management by starting mmc.exe with printmanagement.msc, and the class is marked
 * with VistaOnlyAttribute.
 */
using System;
using System.Diagnostics;

namespace SystemTools
{
    /// <summary>
    /// Opens the Print Management console.
    /// </summary>
    [Interfaces.VistaOnlyAttribute()]
    public class PrintManagement : Interfaces.IProgramsLauncher
    {
        #region IProgramsLauncher Members

        public string Name
        {
            get { return Localizator.SG.Get(2097, "Print Management"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        public void Launch()
        {
            // Process.Start returns at once. A failure to start mmc.exe comes back as
            // Win32Exception, which is not caught here.
            Process.Start("mmc.exe", "printmanagement.msc");
        }

        #endregion
    }
}
