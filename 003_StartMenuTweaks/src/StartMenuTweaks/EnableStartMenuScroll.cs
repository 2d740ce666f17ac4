using System;

namespace StartMenuTweaks
{
    /// <summary>
    /// Boolean tweak under localization key 1998; Description always returns an empty string here.
    /// </summary>
    public class EnableStartMenuScroll : Interfaces.IBooleanTweaker
    {
        #region IBooleanTweaker Members

        public string Name
        {
            get { return Localizator.SG.Get(1998, "Enable Start Menu scrolling"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        #endregion
    }
}
