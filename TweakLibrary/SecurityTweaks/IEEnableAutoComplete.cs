/*
 * Reads and sets the AutoSuggest value under Explorer's AutoComplete key for the current user. The
 * value is kept as the text yes or no rather than as a number.
 */
using System;
using Microsoft.Win32;

namespace SecurityTweaks
{
    /// <summary>
    /// Turns on AutoComplete suggestions for the addresses typed in Explorer and Internet Explorer.
    /// </summary>
    public class IEEnableAutoComplete : Interfaces.IBooleanTweaker
    {
        #region IBooleanTweaker Members

        public string Name
        {
            get { return Localizator.SG.Get(1994, "Autocomplete Enabled"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        public bool Value
        {
            // Only yes, in any letter case, reads as true. A stored no, an empty string or any
            // other text reads as false, and the setter writes yes or no as REG_SZ.
            get { return string.Equals(Convert.ToString(RegistryHelper.GetValue(Registry.CurrentUser, @"Software\Microsoft\Windows\CurrentVersion\Explorer\AutoComplete", "AutoSuggest", "no")), "yes", StringComparison.OrdinalIgnoreCase); }
            set { RegistryHelper.SetValue(Registry.CurrentUser, @"Software\Microsoft\Windows\CurrentVersion\Explorer\AutoComplete", "AutoSuggest", value ? "yes" : "no", RegistryValueKind.String); }
        }

        #endregion
    }
}
