using System;
using System.Diagnostics;

namespace SystemTools
{
    /// <summary>
    /// Carries the VistaOnly marker attribute; launcher entry under localization key 2000 with no
    /// description.
    /// </summary>
    [Interfaces.VistaOnlyAttribute()]
    public class FileServerManagement: Interfaces.IProgramsLauncher
    {
        #region IProgramsLauncher Members

        public string Name
        {
            get { return Localizator.SG.Get(2000, "File Server Management"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        public void Launch()
        {
            Process.Start("mmc.exe", "filesvr.msc");
        }

        #endregion
    }
}
