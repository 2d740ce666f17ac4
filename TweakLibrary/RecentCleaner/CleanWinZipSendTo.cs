/*
 * Clears WinZip's remembered Extract To folders by deleting its extract key under the current
 * user's hive. Nothing is read first and no state is kept.
 */
using System;
using Microsoft.Win32;

namespace RecentCleaner
{
    /// <summary>
    /// Clears WinZip's list of recent "Extract To" folders.
    /// </summary>
    public class CleanWinZipSendTo: Interfaces.IProgramsLauncher
    {
        #region IProgramsLauncher Members

        public string Name
        {
            get { return Localizator.SG.Get(2130, "Clean Items from 'WinZip' 'Extract To...' Menu"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        public void Launch()
        {
            // Only this key is named, so the other WinZip keys beside it under the same parent are
            // not part of the deletion.
            RegistryHelper.DeleteKey(Registry.CurrentUser, @"Software\Nico Mak Computing\WinZip\extract");
        }


        #endregion
    }
}
