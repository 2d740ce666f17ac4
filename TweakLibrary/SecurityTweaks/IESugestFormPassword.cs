/*
 * Holds Internet Explorer's FormSuggest Passwords string as a switch under the current user: true
 * writes "yes" and false writes "no".
 */
using System;
using Microsoft.Win32;

namespace SecurityTweaks
{
    /// <summary>
    /// Lets Internet Explorer's AutoComplete fill in saved user names and passwords on forms.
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
            // The same Main key also holds FormSuggest PW Ask, which IEAskToSavePasswords uses.
            // Here only "yes" in any letter case reads as true, and the read passes "no" as its
            // default.
            get { return string.Equals(Convert.ToString(RegistryHelper.GetValue(Registry.CurrentUser, @"Software\Microsoft\Internet Explorer\Main", "FormSuggest Passwords", "no")), "yes", StringComparison.OrdinalIgnoreCase); }
            set { RegistryHelper.SetValue(Registry.CurrentUser, @"Software\Microsoft\Internet Explorer\Main", "FormSuggest Passwords", value ? "yes" : "no", RegistryValueKind.String); }
        }

        #endregion
    }
}
