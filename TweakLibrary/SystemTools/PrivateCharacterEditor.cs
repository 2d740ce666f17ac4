/*
 * Starts eudcedit.exe, the Private Character Editor, with no arguments.
 */
using System;
using System.Diagnostics;

namespace SystemTools
{
    /// <summary>
    /// Starts the Private Character Editor.
    /// </summary>
    public class PrivateCharacterEditor: Interfaces.IProgramsLauncher
    {
        #region IProgramsLauncher Members

        public string Name
        {
            get { return Localizator.SG.Get(2098, "Private Character Editor"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        public void Launch()
        {
            // The program runs on its own. Launch returns once Process.Start has started it and
            // keeps no reference to it.
            Process.Start("eudcedit.exe");
        }

        #endregion
    }
}
