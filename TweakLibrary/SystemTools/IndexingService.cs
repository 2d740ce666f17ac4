using System;
using System.Diagnostics;

namespace SystemTools
{
    /// <summary>
    /// Carries the VistaOnly marker attribute; launcher entry under localization key 2078, no
    /// description.
    /// </summary>
    [Interfaces.VistaOnlyAttribute()]
    public class IndexingService : Interfaces.IProgramsLauncher
    {
        #region IProgramsLauncher Members

        public string Name
        {
            get { return Localizator.SG.Get(2078, "Indexing Service"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        public void Launch()
        {
            Process.Start("mmc.exe", "ciadv.msc");
        }

        #endregion
    }
}
