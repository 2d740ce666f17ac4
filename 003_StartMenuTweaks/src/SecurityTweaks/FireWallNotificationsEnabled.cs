using System;

namespace SecurityTweaks
{
    /// <summary>
    /// Boolean tweak under localization key 2003; Description always returns an empty string.
    /// </summary>
    public class FireWallNotificationsEnabled : Interfaces.IBooleanTweaker
    {
        #region IBooleanTweaker Members

        public string Name
        {
            get { return Localizator.SG.Get(2003, "Disable Firewall Notifications"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        #endregion
    }
}
