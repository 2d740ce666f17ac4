/*
 * Opens Local Users and Groups by starting mmc.exe with lusrmgr.msc.
 */
using System;
using System.Diagnostics;

namespace SystemTools
{
    /// <summary>
    /// Opens the Local Users and Groups console.
    /// </summary>
    public class LocalUsersGroups : Interfaces.IProgramsLauncher
    {
        #region IProgramsLauncher Members

        public string Name
        {
            get { return Localizator.SG.Get(2082, "Local Users and Groups"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        public void Launch()
        {
            // Launch does not wait. If mmc.exe cannot be started, Process.Start throws
            // Win32Exception, which reaches the caller.
            Process.Start("mmc.exe", "lusrmgr.msc");
        }

        #endregion
    }
}
