using System;
using Microsoft.Win32;

namespace StartMenuTweaks
{
    /// <summary>
    /// Drops the saved order of the Start menu, so that it is sorted by name again.
    /// </summary>
    public class ResortStartMenu : Interfaces.IProgramsLauncher
    {

        #region IProgramsLauncher Members

        public string Name
        {
            get { return Localizator.SG.Get(2152, "Resort Start Menu"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        public void Launch()
        {
            RegistryHelper.DeleteKey(Registry.CurrentUser, @"Software\Microsoft\Windows\CurrentVersion\Explorer\MenuOrder\Start Menu");
        }


        #endregion
    }
}
