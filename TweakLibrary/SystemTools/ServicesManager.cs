/*
 * Opens the Services console by starting mmc.exe with services.msc.
 */
using System;
using System.Diagnostics;

namespace SystemTools
{
    /// <summary>
    /// Opens the Services console.
    /// </summary>
    public class ServicesManager : Interfaces.IProgramsLauncher
    {
        #region IProgramsLauncher Members

        public string Name
        {
            get { return Localizator.SG.Get(1099, "Services"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        public void Launch()
        {
            // Launch does not wait for the console to close and keeps no reference to the started
            // process.
            Process.Start("mmc.exe", "services.msc");
        }

        #endregion
    }
}
