/*
 * Starts verifier.exe, the Driver Verifier Manager, with no arguments.
 */
using System;
using System.Diagnostics;

namespace SystemTools
{
    /// <summary>
    /// Starts the Driver Verifier Manager.
    /// </summary>
    public class DriverVerificationManager : Interfaces.IProgramsLauncher
    {
        #region IProgramsLauncher Members

        public string Name
        {
            get { return Localizator.SG.Get(1991, "Driver Verification Manager"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        public void Launch()
        {
            // Launch returns as soon as the process has started, and the returned Process is
            // discarded.
            Process.Start("verifier.exe");
        }

        #endregion
    }
}
