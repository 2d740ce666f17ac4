using System;

namespace StartMenuTweaks
{
    /// <summary>
    /// Boolean tweak under localization key 2047; Description always returns an empty string.
    /// </summary>
    public class HidePictures : Interfaces.IBooleanTweaker
    {
        #region IBooleanTweaker Members

        public string Name
        {
            get { return Localizator.SG.Get(2047, "Hide Pictures"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        #endregion
    }
}
