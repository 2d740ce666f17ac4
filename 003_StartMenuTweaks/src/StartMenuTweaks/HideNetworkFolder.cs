using System;

namespace StartMenuTweaks
{
    /// <summary>
    /// Boolean tweak under localization key 2043; Description always returns an empty string.
    /// </summary>
    public class HideNetworkFolder : Interfaces.IBooleanTweaker
    {
        #region IBooleanTweaker Members

        public string Name
        {
            get { return Localizator.SG.Get(2043, "Hide 'Network'"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        #endregion
    }
}
