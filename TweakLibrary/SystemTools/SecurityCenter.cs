/*
 * Opens Security Center by starting control.exe with wscui.cpl.
 */
using System;
using System.Diagnostics;

namespace SystemTools
{
    /// <summary>
    /// Opens the Security Center panel of Control Panel.
    /// </summary>
    public class SecurityCenter: Interfaces.IProgramsLauncher
    {
        #region IProgramsLauncher Members

        public string Name
        {
            get { return Localizator.SG.Get(2155, "Security Center"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        public void Launch()
        {
            // As in FireWallPanell, the .cpl file goes to control.exe as its argument, and Launch
            // returns at once without keeping the Process.
            Process.Start("control.exe", "wscui.cpl");
        }

        #endregion
    }
}
