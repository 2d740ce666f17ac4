using System;

namespace StartMenuTweaks
{
    /// <summary>
    /// Boolean tweak under localization key 2039; Description always returns an empty string.
    /// </summary>
    public class HideMuzicFolder : Interfaces.IBooleanTweaker
    {
        #region IBooleanTweaker Members

        public string Name
        {
            get { return Localizator.SG.Get(2039, "Hide 'Music'"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }


        #endregion
    }
}
