using System;
using System.Diagnostics;

namespace SystemTools
{
    /// <summary>
    /// Carries the VistaOnly marker attribute; launcher entry under localization key 1055, no
    /// description.
    /// </summary>
    [Interfaces.VistaOnlyAttribute()]
    public class SystemRestore : Interfaces.IProgramsLauncher
    {
        #region IProgramsLauncher Members

        public string Name
        {
            get { return Localizator.SG.Get(1055, "System Restore"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        public void Launch()
        {
            Process.Start("rstrui.exe");
        }

        #endregion
    }
}
