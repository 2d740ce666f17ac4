using System;
using System.Diagnostics;

namespace SystemTools
{
    /// <summary>
    /// Launcher entry under localization key 2096; Description always returns an empty string.
    /// </summary>
    public class PolicyEditor : Interfaces.IProgramsLauncher
    {
        #region IProgramsLauncher Members

        public string Name
        {
            get { return Localizator.SG.Get(2096, "Policy Editor"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        public void Launch()
        {
            Process.Start("mmc.exe", "gpedit.msc");
        }

        #endregion
    }
}
