using System;

namespace StartMenuTweaks
{
    /// <summary>
    /// Boolean tweak under localization key 2049; Description always returns an empty string.
    /// </summary>
    public class HidePrinter : Interfaces.IBooleanTweaker
    {
        #region IBooleanTweaker Members

        public string Name
        {
            get { return Localizator.SG.Get(2049, "Hide 'Printer and Fax'"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        #endregion
    }
}
