/*
 * Opens the Local Group Policy Editor by starting mmc.exe with gpedit.msc.
 */
using System;
using System.Diagnostics;

namespace SystemTools
{
    /// <summary>
    /// Opens the Local Group Policy Editor.
    /// </summary>
    public class PolicyEditor : Interfaces.IProgramsLauncher
    {
        #region IProgramsLauncher Members

        public string Name
        {
            get { return Localizator.SG.Get(2096, "Policy Editor"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        public void Launch()
        {
            // This console edits the local machine's policies, unlike the gpmc.msc console that
            // GroupPolicy opens. Launch returns without waiting.
            Process.Start("mmc.exe", "gpedit.msc");
        }

        #endregion
    }
}
