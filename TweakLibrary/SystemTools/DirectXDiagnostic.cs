/*
 * Starts dxdiag.exe, the DirectX Diagnostic Tool, with no arguments.
 */
using System;
using System.Diagnostics;

namespace SystemTools
{
    /// <summary>
    /// Starts the DirectX Diagnostic Tool.
    /// </summary>
    public class DirectXDiagnostic: Interfaces.IProgramsLauncher
    {
        #region IProgramsLauncher Members

        public string Name
        {
            get { return Localizator.SG.Get(1914, "DirectX Diagnostic"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        public void Launch()
        {
            // The bare file name is looked up on the search path. If the program cannot be
            // started, Process.Start throws Win32Exception.
            Process.Start("dxdiag.exe");
        }

        #endregion
    }
}
