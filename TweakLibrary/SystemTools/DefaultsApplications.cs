using System;
using System.Diagnostics;

namespace SystemTools
{
    /// <summary>
    /// Carries the VistaOnly marker attribute; launcher entry under localization key 1911 with no
    /// description.
    /// </summary>
    [Interfaces.VistaOnlyAttribute()]
    public class DefaultsApplications: Interfaces.IProgramsLauncher
    {
        #region IProgramsLauncher Members

        public string Name
        {
            get { return Localizator.SG.Get(1911,"Defaults Applications"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        public void Launch()
        {
            Process.Start("control.exe", "/name Microsoft.DefaultPrograms");
        }

        #endregion
    }
}
