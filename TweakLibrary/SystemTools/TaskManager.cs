/*
 * Starts taskmgr.exe, the Task Manager, with no arguments.
 */
using System;
using System.Diagnostics;

namespace SystemTools
{
    /// <summary>
    /// Starts the Task Manager.
    /// </summary>
    public class TaskManager: Interfaces.IProgramsLauncher
    {
        #region IProgramsLauncher Members

        public string Name
        {
            get { return Localizator.SG.Get(2171, "Task Manager"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        public void Launch()
        {
            // Launch returns at once and keeps no reference to the process. A failure to start it
            // throws Win32Exception.
            Process.Start("taskmgr.exe");
        }

        #endregion
    }
}
