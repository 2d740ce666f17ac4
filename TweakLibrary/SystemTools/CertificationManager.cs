using System;
using System.Diagnostics;

namespace SystemTools
{
    /// <summary>
    /// Launcher entry under localization key 1897; Description always returns an empty string.
    /// </summary>
    public class CertificationManager: Interfaces.IProgramsLauncher
    {
        #region IProgramsLauncher Members

        public string Name
        {
            get { return Localizator.SG.Get(1897, "Certification Manager"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        public void Launch()
        {
            Process.Start("mmc.exe", "certmgr.msc");
        }

        #endregion
    }
}
