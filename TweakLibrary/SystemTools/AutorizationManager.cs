/*
 * Opens the Authorization Manager by starting mmc.exe with azman.msc. The class is marked with
 * VistaOnlyAttribute, and Description is always empty.
 */
using System;
using System.Diagnostics;

namespace SystemTools
{
    /// <summary>
    /// Opens the Authorization Manager console.
    /// </summary>
    [Interfaces.VistaOnlyAttribute()]
    public class AutorizationManager: Interfaces.IProgramsLauncher
    {
        #region IProgramsLauncher Members

        public string Name
        {
            get { return Localizator.SG.Get(1895, "Autorization Manager"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        public void Launch()
        {
            // Process.Start returns at once. If mmc.exe itself cannot be started, it throws
            // Win32Exception to the caller.
            Process.Start("mmc.exe", "azman.msc");
        }

        #endregion
    }
}
