/*
 * Reflects Internet Explorer's FormSuggest PW Ask string as a switch under the current user. True
 * writes "yes" and false writes "no", both as REG_SZ.
 */
using System;
using Microsoft.Win32;

namespace SecurityTweaks
{
    /// <summary>
    /// Makes Internet Explorer ask before it saves a password typed into a form.
    /// </summary>
    public class IEAskToSavePasswords : Interfaces.IBooleanTweaker
    {
        #region IBooleanTweaker Members

        public string Name
        {
            get { return Localizator.SG.Get(2072, "Ask to Save Passwords"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        public bool Value
        {
            // Reading passes "no" as the default. Only "yes" in any letter case reads as true, so
            // "YES" counts as on. Any other text counts as off, and so does null, which
            // Convert.ToString turns into an empty string.
            get { return string.Equals(Convert.ToString(RegistryHelper.GetValue(Registry.CurrentUser, @"Software\Microsoft\Internet Explorer\Main", "FormSuggest PW Ask", "no")), "yes", StringComparison.OrdinalIgnoreCase); }
            set { RegistryHelper.SetValue(Registry.CurrentUser, @"Software\Microsoft\Internet Explorer\Main", "FormSuggest PW Ask", value ? "yes" : "no", RegistryValueKind.String); }
        }

        #endregion
    }
}
