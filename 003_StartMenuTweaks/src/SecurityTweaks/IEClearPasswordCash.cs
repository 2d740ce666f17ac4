using System;

namespace SecurityTweaks
{
    /// <summary>
    /// Launcher-style action rather than a toggle, localized under key 2073.
    /// </summary>
    public class IEClearPasswordCash : Interfaces.IProgramsLauncher
    {
        #region IProgramsLauncher Members

        public string Name
        {
            get { return Localizator.SG.Get(2073, "Clear Passwords Cache"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }


        #endregion
    }
}
