using System;

namespace StartMenuTweaks
{
    /// <summary>
    /// Boolean tweak under localization key 2041; Description always returns an empty string.
    /// </summary>
    public class HideMyDocuments : Interfaces.IBooleanTweaker
    {
        #region IBooleanTweaker Members

        public string Name
        {
            get { return Localizator.SG.Get(2041, "Hide 'Documents'"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        #endregion
    }
}
