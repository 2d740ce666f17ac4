using System;
using System.Diagnostics;

namespace SystemTools
{
    /// <summary>
    /// Launcher entry under localization key 1914; Description always returns an empty string.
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
            Process.Start("dxdiag.exe");
        }

        #endregion
    }
}
