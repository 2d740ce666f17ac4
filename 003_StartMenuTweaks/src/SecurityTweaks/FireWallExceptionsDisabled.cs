using System;

namespace SecurityTweaks
{
    /// <summary>
    /// Boolean tweak under localization key 1985; Description always returns an empty string.
    /// </summary>
    public class FireWallExceptionsDisabled : Interfaces.IBooleanTweaker
    {
        #region IBooleanTweaker Members

        public string Name
        {
            get { return Localizator.SG.Get(1985, "Don't Allow Firewall Exceptions"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        #endregion
    }
}
