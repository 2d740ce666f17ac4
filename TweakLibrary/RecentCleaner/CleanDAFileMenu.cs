/*
 * Offers a one-shot action that deletes a download program's recent-file key under
 * HKEY_CURRENT_USER through RegistryHelper.
 */
using System;
using Microsoft.Win32;

namespace RecentCleaner
{
    /// <summary>
    /// Clears Download Accelerator's list of recent files.
    /// </summary>
    public class CleanDAFileMenu : Interfaces.IProgramsLauncher
    {
        #region IProgramsLauncher Members

        public string Name
        {
            get { return Localizator.SG.Get(2126, "Clean Items from 'Download Accelerator' recent File Menu"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        public void Launch()
        {
            // Deleting the whole key removes every listed file at once, with no per-entry choice
            // and no undo.
            RegistryHelper.DeleteKey(Registry.CurrentUser, @"Software\SpeedBit\Download Accelerator\Recent File List");
        }
        #endregion
    }
}
