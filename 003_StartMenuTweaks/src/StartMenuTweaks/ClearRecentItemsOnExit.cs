using System;

namespace StartMenuTweaks
{
    /// <summary>
    /// Boolean tweak under localization key 1902; Description is always empty.
    /// </summary>
    public class ClearRecentItemsOnExit : Interfaces.IBooleanTweaker
    {
        public string Name
        {
            get { return Localizator.SG.Get(1902, "Clear 'Recent Items' on Shut Down"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }
    }
}
