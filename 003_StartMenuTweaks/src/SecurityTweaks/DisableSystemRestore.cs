using System;

namespace SecurityTweaks
{
    /// <summary>
    /// Boolean tweak under localization key 1972; Description always returns an empty string.
    /// </summary>
    public class DisableSystemRestore : Interfaces.IBooleanTweaker
    {
        #region IBooleanTweaker Members

        public string Name
        {
            get { return Localizator.SG.Get(1972, "Disable System Restore"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        #endregion
    }
}
