using System;

namespace StartMenuTweaks
{
    /// <summary>
    /// Boolean tweak under localization key 2070, with an empty description.
    /// </summary>
    public class HighlightNewPrograms : Interfaces.IBooleanTweaker
    {
        public string Name
        {
            get { return Localizator.SG.Get(2070, "Highlight New Programs"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

    }
}
