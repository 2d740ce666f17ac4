using System;

namespace StartMenuTweaks
{
    /// <summary>
    /// Boolean tweak under localization key 2021; Description always returns an empty string.
    /// </summary>
    public class HideControlPanel : Interfaces.IBooleanTweaker
    {
        #region IBooleanTweaker Members

        public string Name
        {
            get { return Localizator.SG.Get(2021, "Hide 'Control Panel'"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        #endregion
    }
}
