/*
 * Opens the Windows Firewall panel by starting control.exe with firewall.cpl as its argument.
 */
using System;
using System.Diagnostics;

namespace SecurityTweaks
{
    /// <summary>
    /// Opens the Windows Firewall panel of Control Panel.
    /// </summary>
    public class FireWallPanell : Interfaces.IProgramsLauncher
    {
        #region IProgramsLauncher Members
        public string Name
        {
            get { return Localizator.SG.Get(2004, "Launch Firewall Panel"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        public void Launch()
        {
            // Process.Start returns without waiting for the panel to close, and the returned
            // Process is not kept.
            Process.Start("control.exe", "firewall.cpl");
        }
        #endregion
    }
}
