/*
 * Starts rstrui.exe, the System Restore wizard, and the class is marked with VistaOnlyAttribute.
 */
using System;
using System.Diagnostics;

namespace SystemTools
{
    /// <summary>
    /// Starts System Restore.
    /// </summary>
    [Interfaces.VistaOnlyAttribute()]
    public class SystemRestore : Interfaces.IProgramsLauncher
    {
        #region IProgramsLauncher Members

        public string Name
        {
            get { return Localizator.SG.Get(1055, "System Restore"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        public void Launch()
        {
            // Started with no arguments. Launch returns without waiting, so the wizard keeps
            // running after the call.
            Process.Start("rstrui.exe");
        }

        #endregion
    }
}
