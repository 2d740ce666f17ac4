using System;

namespace SecurityTweaks
{
    /// <summary>
    /// Boolean tweak under localization key 1981; Description always returns an empty string.
    /// </summary>
    public class DisableWindowsHotkeys: Interfaces.IBooleanTweaker
    {
        #region IBooleanTweaker Members

        public string Name
        {
            get { return Localizator.SG.Get(1981, "Disable Windows Hotkeys"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        #endregion
    }
}
