using System;
using System.Diagnostics;

namespace SystemTools
{
    /// <summary>
    /// Carries the VistaOnly marker attribute; launcher entry under localization key 1982, no
    /// description.
    /// </summary>
    [Interfaces.VistaOnlyAttribute()]
    public class DiskDefragmenter: Interfaces.IProgramsLauncher
    {
        #region IProgramsLauncher Members

        public string Name
        {
            get { return Localizator.SG.Get(1982, "Disk Defragmenter"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        public void Launch()
        {
            Process.Start("dfrgui.exe");
        }

        #endregion
    }
}
