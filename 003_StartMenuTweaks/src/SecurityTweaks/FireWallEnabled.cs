using System;

namespace SecurityTweaks
{
    /// <summary>
    /// Boolean tweak under localization key 2001; Description always returns an empty string.
    /// </summary>
    public class FireWallEnabled : Interfaces.IBooleanTweaker
    {
        #region IBooleanTweaker Members

        public string Name
        {
            get { return Localizator.SG.Get(2001, "Firewall Enabled"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        #endregion
    }
}
