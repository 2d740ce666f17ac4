using System;


namespace StartMenuTweaks
{
    /// <summary>
    /// Boolean tweak under localization key 2040; Description always returns an empty string.
    /// </summary>
    public class HideMyComputer : Interfaces.IBooleanTweaker
    {
        #region IBooleanTweaker Members

        public string Name
        {
            get { return Localizator.SG.Get(2040, "Hide 'Computer'"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        #endregion
    }
}
