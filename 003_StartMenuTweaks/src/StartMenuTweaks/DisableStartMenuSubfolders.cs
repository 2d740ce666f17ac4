using System;

namespace StartMenuTweaks
{
    /// <summary>
    /// Boolean tweak under localization key 1970; Description is always empty.
    /// </summary>
    public class DisableStartMenuSubfolders : Interfaces.IBooleanTweaker
    {
        public string Name
        {
            get { return Localizator.SG.Get(1970, "Disable Start Menu subfolders"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }
    }
}
