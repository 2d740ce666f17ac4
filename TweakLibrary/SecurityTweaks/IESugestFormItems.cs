/*
 * Reads and sets the Use FormSuggest value under the current user's Main key named below. The
 * value is kept as the text yes or no.
 */
using System;
using Microsoft.Win32;

namespace SecurityTweaks
{
    /// <summary>
    /// Lets Internet Explorer's AutoComplete suggest what was typed into forms before.
    /// </summary>
    public class IESugestFormItems : Interfaces.IBooleanTweaker
    {
        #region IBooleanTweaker Members

        public string Name
        {
            get { return Localizator.SG.Get(2163, "Suggest Form Items"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        public bool Value
        {
            // Convert.ToString turns whatever GetValue returns into text, and then only yes in any
            // letter case counts as true. A stored 1 would become "1" and read as false.
            get { return string.Equals(Convert.ToString(RegistryHelper.GetValue(Registry.CurrentUser, @"Software\Microsoft\Internet Explorer\Main", "Use FormSuggest", "no")), "yes", StringComparison.OrdinalIgnoreCase); }
            set { RegistryHelper.SetValue(Registry.CurrentUser, @"Software\Microsoft\Internet Explorer\Main", "Use FormSuggest", value ? "yes" : "no", RegistryValueKind.String); }
        }

        #endregion
    }
}
