using System;

namespace SecurityTweaks
{
   /// <summary>
   /// Boolean tweak under localization key 1961; Description always returns an empty string.
   /// </summary>
   public class DisableRegistryTools : Interfaces.IBooleanTweaker
    {
        #region IBooleanTweaker Members

        public string Name
        {
            get { return Localizator.SG.Get(1961, "Disable Registry Tools"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        #endregion
    }
}
