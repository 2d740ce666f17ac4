using System;

namespace SecurityTweaks
{
    /// <summary>
    /// Boolean tweak under localization key 1994; Description always returns an empty string.
    /// </summary>
    public class IEEnableAutoComplete : Interfaces.IBooleanTweaker
    {
        #region IBooleanTweaker Members

        public string Name
        {
            get { return Localizator.SG.Get(1994, "Autocomplete Enabled"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        #endregion
    }
}
