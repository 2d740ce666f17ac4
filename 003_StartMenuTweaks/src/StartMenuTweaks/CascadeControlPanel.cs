using System;

namespace StartMenuTweaks
{
    /// <summary>
    /// Boolean tweak under localization key 1896; Description always returns an empty string.
    /// </summary>
    public class CascadeControlPanel : Interfaces.IBooleanTweaker
    {
        #region IBooleanTweaker Members

        public string Name
        {
            get { return Localizator.SG.Get(1896, "Cascade 'Control Panel'"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        #endregion
    }
}
