/*
 * Opens Device Manager by starting mmc.exe with the devmgmt.msc console file.
 */
using System;
using System.Diagnostics;

namespace SystemTools
{
    /// <summary>
    /// Opens the Device Manager console.
    /// </summary>
    public class DeviceManager : Interfaces.IProgramsLauncher
    {
        #region IProgramsLauncher Members

        public string Name
        {
            get { return Localizator.SG.Get(1913, "Device Manager"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        public void Launch()
        {
            // Process.Start does not wait, so Launch returns while the console is still opening,
            // and the Process is not kept.
            Process.Start("mmc.exe", "devmgmt.msc");
        }

        #endregion
    }
}
