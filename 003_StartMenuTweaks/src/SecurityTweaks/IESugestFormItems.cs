using System;

namespace SecurityTweaks
{
    /// <summary>
    /// Boolean tweak under localization key 2163; Description always returns an empty string.
    /// </summary>
    public class IESugestFormItems : Interfaces.IBooleanTweaker
    {
        #region IBooleanTweaker Members

        public string Name
        {
            get { return Localizator.SG.Get(2163, "Suggest Form Items"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        #endregion
    }
}
