/*
 * When launched, runs the ClearMyTracksByProcess entry of InetCpl.cpl through rundll32 with the
 * argument shown.
 */
using System;
using System.Diagnostics;

namespace SecurityTweaks
{
    /// <summary>
    /// Makes Internet Explorer delete the passwords it has saved.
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
            // The process is started and left to run on its own. Launch returns without waiting
            // for it or checking how it ended.
            Process.Start("rundll32.exe", "InetCpl.cpl,ClearMyTracksByProcess 32");
        }


        #endregion
    }
}
