using System;
using System.Diagnostics;

namespace SystemTools
{
    /// <summary>
    /// Carries the VistaOnly marker attribute; launcher entry under localization key 2097, no
    /// description.
    /// </summary>
    [Interfaces.VistaOnlyAttribute()]
    public class PrintManagement : Interfaces.IProgramsLauncher
    {
        #region IProgramsLauncher Members

        public string Name
        {
            get { return Localizator.SG.Get(2097, "Print Management"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        public void Launch()
        {
            Process.Start("mmc.exe", "printmanagement.msc");
        }

        #endregion
    }
}
