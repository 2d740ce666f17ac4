using System;

namespace StartMenuTweaks
{
    /// <summary>
    /// Boolean tweak under localization key 2028; Description always returns an empty string.
    /// </summary>
    public class HideFavourites: Interfaces.IBooleanTweaker
    {
        #region IBooleanTweaker Members

        public string Name
        {
            get { return Localizator.SG.Get(2028, "Hide 'Favourites'"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }


        #endregion
    }
}
