using System;

namespace StartMenuTweaks
{
    /// <summary>
    /// Boolean tweak under localization key 1950; Description always returns an empty string here.
    /// </summary>
    public class DisableInteligentMenu: Interfaces.IBooleanTweaker
    {
        #region IBooleanTweaker Members

        public string Name
        {
            get { return Localizator.SG.Get(1950, "Disable 'Intelligent Menus'"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }


        #endregion
    }
}
