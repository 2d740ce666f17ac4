/*
 * Opens the Indexing Service console by starting mmc.exe with ciadv.msc, and the class is marked
 * with VistaOnlyAttribute.
 */
using System;
using System.Diagnostics;

namespace SystemTools
{
    /// <summary>
    /// Opens the Indexing Service console.
    /// </summary>
    [Interfaces.VistaOnlyAttribute()]
    public class IndexingService : Interfaces.IProgramsLauncher
    {
        #region IProgramsLauncher Members

        public string Name
        {
            get { return Localizator.SG.Get(2078, "Indexing Service"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        public void Launch()
        {
            // Returns at once after starting the process. The Process object is not kept, so
            // nothing here tracks whether the console is still open.
            Process.Start("mmc.exe", "ciadv.msc");
        }

        #endregion
    }
}
