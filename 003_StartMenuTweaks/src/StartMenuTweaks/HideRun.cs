using System;

namespace StartMenuTweaks
{
    /// <summary>
    /// Boolean tweak under localization key 2053; Description is always empty.
    /// </summary>
    public class HideRun: Interfaces.IBooleanTweaker
    {
        #region IBooleanTweaker Members

        public string Name
        {
            get { return Localizator.SG.Get(2053, "Hide 'Run'"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        #endregion
    }
}
