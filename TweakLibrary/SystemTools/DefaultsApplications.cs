/*
 * Opens Default Programs in Control Panel, and the class is marked with VistaOnlyAttribute.
 */
using System;
using System.Diagnostics;

namespace SystemTools
{
    /// <summary>
    /// Opens the Default Programs panel of Control Panel.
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
            // control.exe /name takes a canonical Control Panel item name, here
            // Microsoft.DefaultPrograms, rather than a .cpl file as FireWallPanell and
            // SecurityCenter use.
            Process.Start("control.exe", "/name Microsoft.DefaultPrograms");
        }

        #endregion
    }
}
