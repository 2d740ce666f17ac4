using System;
using System.Diagnostics;

namespace SecurityTweaks
{
    /// <summary>
    /// Launcher-style action rather than a toggle, localized under key 2073.
    /// </summary>
    public class IEClearPasswordCash : Interfaces.IProgramsLauncher
    {
        #region IProgramsLauncher Members

        public string Name
        {
            get { return Localizator.SG.Get(2073, "Clear Passwords Cache"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        public void Launch()
        {
            Process.Start("rundll32.exe", "InetCpl.cpl,ClearMyTracksByProcess 32");
        }


        #endregion
    }
}
