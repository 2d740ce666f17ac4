using System;
using Microsoft.Win32;

namespace SecurityTweaks
{
    /// <summary>
    /// Boolean tweak under localization key 2074; Description always returns an empty string.
    /// </summary>
    public class IESugestFormPassword : Interfaces.IBooleanTweaker
    {
        #region IBooleanTweaker Members

        public string Name
        {
            get { return Localizator.SG.Get(2074, "Suggest Form Password"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        public bool Value
        {
            get { return string.Equals(Convert.ToString(RegistryHelper.GetValue(Registry.CurrentUser, @"Software\Microsoft\Internet Explorer\Main", "FormSuggest Passwords", "no")), "yes", StringComparison.OrdinalIgnoreCase); }
            set { RegistryHelper.SetValue(Registry.CurrentUser, @"Software\Microsoft\Internet Explorer\Main", "FormSuggest Passwords", value ? "yes" : "no", RegistryValueKind.String); }
        }

        #endregion
    }
}
