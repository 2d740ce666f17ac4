using System;

namespace SecurityTweaks
{
    /// <summary>
    /// Boolean tweak under localization key 2072; Description always returns an empty string.
    /// </summary>
    public class IEAskToSavePasswords : Interfaces.IBooleanTweaker
    {
        #region IBooleanTweaker Members

        public string Name
        {
            get { return Localizator.SG.Get(2072, "Ask to Save Passwords"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        #endregion
    }
}
