using System;

namespace StartMenuTweaks
{
   /// <summary>
   /// Boolean tweak under localization key 2134; Description always returns an empty string.
   /// </summary>
   public class RemoveAllPorgams : Interfaces.IBooleanTweaker
    {
        #region IBooleanTweaker Members

        public string Name
        {
            get { return Localizator.SG.Get(2134, "Remove 'All Programs'"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        #endregion
    }
}
