/*
 * Reads and sets StartMenuScrollPrograms in Explorer's Advanced settings for the current user,
 * stored as the text yes or no. True scrolls the Programs menu instead of adding columns.
 */
using System;
using Microsoft.Win32;

namespace StartMenuTweaks
{
    /// <summary>
    /// Scrolls the Programs menu instead of showing it in columns.
    /// </summary>
    public class EnableStartMenuScroll : Interfaces.IBooleanTweaker
    {
        #region IBooleanTweaker Members

        public string Name
        {
            get { return Localizator.SG.Get(1998, "Enable Start Menu scrolling"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        public bool Value
        {
            // Only yes in any letter case reads as true. A stored no, an empty string or a number
            // turned into text, such as "1", all read as false.
            get { return string.Equals(Convert.ToString(RegistryHelper.GetValue(Registry.CurrentUser, @"Software\Microsoft\Windows\CurrentVersion\Explorer\Advanced", "StartMenuScrollPrograms", "no")), "yes", StringComparison.OrdinalIgnoreCase); }
            set { RegistryHelper.SetValue(Registry.CurrentUser, @"Software\Microsoft\Windows\CurrentVersion\Explorer\Advanced", "StartMenuScrollPrograms", value ? "yes" : "no", RegistryValueKind.String); }
        }

        #endregion
    }
}
