using System;

namespace StartMenuTweaks
{
    /// <summary>
    /// Boolean tweak under localization key 2037; Description always returns an empty string.
    /// </summary>
    public class HideLogoff : Interfaces.IBooleanTweaker
    {
        #region IBooleanTweaker Members

        public string Name
        {
            get { return Localizator.SG.Get(2037, "Hide 'Log Off'"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }


        #endregion
    }
}
