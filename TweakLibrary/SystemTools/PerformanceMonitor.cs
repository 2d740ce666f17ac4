/*
 * Opens Performance Monitor by starting mmc.exe with perfmon.msc.
 */
using System;
using System.Diagnostics;

namespace SystemTools
{
    /// <summary>
    /// Opens the Performance Monitor console.
    /// </summary>
    public class PerformanceMonitor : Interfaces.IProgramsLauncher
    {
        #region IProgramsLauncher Members

        public string Name
        {
            get { return Localizator.SG.Get(2094, "Performance Monitor"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        public void Launch()
        {
            // The console is started as its own process, and Launch returns at once without
            // keeping the Process object.
            Process.Start("mmc.exe", "perfmon.msc");
        }

        #endregion
    }
}
