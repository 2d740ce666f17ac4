using System;

namespace StartMenuTweaks
{
    /// <summary>
    /// Carries the VistaOnly marker attribute; boolean tweak under localization key 1989 with no
    /// description.
    /// </summary>
    [Interfaces.VistaOnlyAttribute()]
    public class DontSearchPrograms: Interfaces.IBooleanTweaker
    {
        #region IBooleanTweaker Members

        public string Name
        {
            get { return Localizator.SG.Get(1989, "Don't search programs"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        #endregion
    }
}
