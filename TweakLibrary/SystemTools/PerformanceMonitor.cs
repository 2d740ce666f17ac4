using System;
using System.Diagnostics;

namespace SystemTools
{
    /// <summary>
    /// Launcher entry under localization key 2094; Description always returns an empty string.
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
            Process.Start("mmc.exe", "perfmon.msc");
        }

        #endregion
    }
}
