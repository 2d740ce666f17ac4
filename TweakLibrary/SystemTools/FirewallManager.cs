/*
 * Describes a launcher marked with VistaOnlyAttribute. Launch starts mmc.exe with the wf.msc
 * snap-in, Name is whatever Localizator.SG.Get returns for 2002 and the English text, and
 * Description is always empty.
 */
using System;
using System.Diagnostics;

namespace SystemTools
{
    /// <summary>
    /// Opens the Windows Firewall with Advanced Security console.
    /// </summary>
    [Interfaces.VistaOnlyAttribute()]
    public class FirewallManager : Interfaces.IProgramsLauncher
    {
        #region IProgramsLauncher Members

        public string Name
        {
            get { return Localizator.SG.Get(2002, "Firewall Manager"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        public void Launch()
        {
            Process.Start("mmc.exe", "wf.msc");
        }

        #endregion
    }
}
