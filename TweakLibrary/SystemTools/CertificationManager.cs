/*
 * Opens the current user's Certificates console by starting mmc.exe with certmgr.msc.
 */
using System;
using System.Diagnostics;

namespace SystemTools
{
    /// <summary>
    /// Opens the Certificates console of the current user.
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
            // The Process that Process.Start returns is dropped, so the console runs on its own
            // and closing it tells this class nothing.
            Process.Start("mmc.exe", "certmgr.msc");
        }

        #endregion
    }
}
