using System;

namespace RecentCleaner
{
    /// <summary>
    /// Launcher action that clears a recent list, localized under key 1898, with no description.
    /// </summary>
    public class CleanRealPlayerFileMenu : Interfaces.IProgramsLauncher
    {

        #region IProgramsLauncher Members

        public string Name
        {
            get { return Localizator.SG.Get(1898, "Clean Items from 'RealPlayer' recent File Menu"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }


        #endregion
    }
}
