/*
 * Opens Local Security Policy by starting mmc.exe with secpol.msc.
 */
using System;
using System.Diagnostics;

namespace SystemTools
{
    /// <summary>
    /// Opens the Local Security Policy console.
    /// </summary>
    public class SecurityManager: Interfaces.IProgramsLauncher
    {
        #region IProgramsLauncher Members

        public string Name
        {
            get { return Localizator.SG.Get(2156, "Security Manager"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        public void Launch()
        {
            // Process.Start returns at once and the Process is dropped. A failure to start mmc.exe
            // throws Win32Exception.
            Process.Start("mmc.exe", "secpol.msc");
        }
        #endregion
    }
}
