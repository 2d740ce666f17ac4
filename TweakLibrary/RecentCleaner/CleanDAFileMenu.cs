using System;
using Microsoft.Win32;

namespace RecentCleaner
{
    /// <summary>
    /// Launcher action that clears a recent list, localized under key 2126, with no description.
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
            RegistryHelper.DeleteKey(Registry.CurrentUser, @"Software\SpeedBit\Download Accelerator\Recent File List");
        }
        #endregion
    }
}
