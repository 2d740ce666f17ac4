using System;

namespace StartMenuTweaks
{
    /// <summary>
    /// Boolean tweak under localization key 2158; Description always returns an empty string.
    /// </summary>
    public class ShowAdminTools : Interfaces.IBooleanTweaker
    {
        #region IBooleanTweaker Members

        public string Name
        {
            get { return Localizator.SG.Get(2158, "Show 'Administrative Tools'"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        #endregion
    }
}
