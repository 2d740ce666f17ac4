using System;

namespace StartMenuTweaks
{
    /// <summary>
    /// Boolean tweak under localization key 2033; Description always returns an empty string.
    /// </summary>
    public class HideHelpPanel : Interfaces.IBooleanTweaker
    {
        #region IBooleanTweaker Members

        public string Name
        {
            get { return Localizator.SG.Get(2033, "Hide 'Help and Support'"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        #endregion
    }
}
