using System;
using System.Diagnostics;

namespace SystemTools
{
    /// <summary>
    /// Launcher entry under localization key 1903; Description always returns an empty string.
    /// </summary>
    public class ComputerManager : Interfaces.IProgramsLauncher
    {
        #region IProgramsLauncher Members

        public string Name
        {
            get { return Localizator.SG.Get(1903, "Computer Management"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        public void Launch()
        {
            Process.Start("mmc.exe", "compmgmt.msc");
        }

        #endregion

    }
}
