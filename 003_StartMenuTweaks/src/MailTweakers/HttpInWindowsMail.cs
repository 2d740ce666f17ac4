using System;

namespace MailTweakers
{
    /// <summary>
    /// Boolean tweak under localization key 2071; Description always returns an empty string.
    /// </summary>
    public class HttpInWindowsMail : Interfaces.IBooleanTweaker
    {
        #region IBooleanTweaker Members

        public string Name
        {
            get { return Localizator.SG.Get(2071, "Disable HTTP tags in Windows Mail"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        #endregion
    }
}
