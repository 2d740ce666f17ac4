/*
 * Starts regedit.exe, the Registry Editor, with no arguments.
 */
using System;
using System.Diagnostics;

namespace SystemTools
{
    /// <summary>
    /// Starts the Registry Editor.
    /// </summary>
    public class RegistryEditor : Interfaces.IProgramsLauncher
    {
        #region IProgramsLauncher Members

        public string Name
        {
            get { return Localizator.SG.Get(2132, "Registry Editor");}
        }

        public string Description
        {
            get { return String.Empty; }
        }

        public void Launch()
        {
            // Launch returns without waiting. If the program cannot be started, Process.Start
            // throws Win32Exception to the caller.
            Process.Start("regedit.exe");
        }

        #endregion
    }
}
