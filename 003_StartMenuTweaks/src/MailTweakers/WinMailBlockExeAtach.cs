using System;

namespace MailTweakers
{
    /// <summary>
    /// Boolean tweak under localization key 2179; Description always returns an empty string.
    /// </summary>
    public class WinMailBlockExeAtach : Interfaces.IBooleanTweaker
    {
        #region IBooleanTweaker Members

        public string Name
        {
            get { return Localizator.SG.Get(2179, "Block Executable Atachments"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        #endregion
    }
}
