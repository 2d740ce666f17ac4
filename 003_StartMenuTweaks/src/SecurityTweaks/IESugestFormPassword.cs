using System;

namespace SecurityTweaks
{
    /// <summary>
    /// Boolean tweak under localization key 2074; Description always returns an empty string.
    /// </summary>
    public class IESugestFormPassword : Interfaces.IBooleanTweaker
    {
        #region IBooleanTweaker Members

        public string Name
        {
            get { return Localizator.SG.Get(2074, "Suggest Form Password"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        #endregion
    }
}
