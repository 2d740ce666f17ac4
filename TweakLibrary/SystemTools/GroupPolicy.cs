/*
 * Opens the Group Policy Management console, gpmc.msc, in mmc.exe, and the class is marked with
 * VistaOnlyAttribute.
 */
using System;
using System.Diagnostics;

namespace SystemTools
{
    /// <summary>
    /// Opens the Group Policy Management console.
    /// </summary>
    [Interfaces.VistaOnlyAttribute()]
    public class GroupPolicy: Interfaces.IProgramsLauncher
    {
        #region IProgramsLauncher Members

        public string Name
        {
            get { return Localizator.SG.Get(2005, "Group Policy"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        public void Launch()
        {
            // This console is separate from gpedit.msc, which PolicyEditor opens. Launch does not
            // wait for it to close.
            Process.Start("mmc.exe", "gpmc.msc");
        }

        #endregion
    }
}
