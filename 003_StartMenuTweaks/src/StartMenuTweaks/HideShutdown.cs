using System;

namespace StartMenuTweaks
{
    /// <summary>
    /// Boolean tweak under localization key 2146; Description always returns an empty string.
    /// </summary>
    public class HideShutdown : Interfaces.IBooleanTweaker
    {
        #region IBooleanTweaker Members

        public string Name
        {
            get { return Localizator.SG.Get(2146, "Hide 'Shut Down'"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        #endregion
    }
}
