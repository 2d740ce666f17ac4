using System;

namespace SecurityTweaks
{
    /// <summary>
    /// Boolean tweak under localization key 1996; Description always returns an empty string.
    /// </summary>
    public class IEEnablePopupBlocker : Interfaces.IBooleanTweaker
    {
        #region IBooleanTweaker Members

        public string Name
        {
            get { return Localizator.SG.Get(1996, "Enable Popup Blocker"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        #endregion
    }
}
