using System;


namespace StartMenuTweaks
{
    /// <summary>
    /// Boolean tweak under localization key 2149; Description always returns an empty string here.
    /// </summary>
    public class RemoveUserFolder : Interfaces.IBooleanTweaker
    {
        #region IBooleanTweaker Members

        public string Name
        {
            get { return Localizator.SG.Get(2149, "Remove User folder from Start Menu"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        #endregion
    }
}
