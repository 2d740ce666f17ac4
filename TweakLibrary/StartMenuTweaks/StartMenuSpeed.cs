/*
 * Reads and sets MenuShowDelay in the current user's Control Panel\Desktop key, a delay in
 * milliseconds kept as text. MinVal, MaxVal and Step give 0 to 1000 in steps of 100, which is
 * eleven positions.
 */
using System;
using Microsoft.Win32;

namespace StartMenuTweaks
{
    /// <summary>
    /// The delay in milliseconds before a Start menu's submenu opens: 0 to 1000 in steps of 100.
    /// </summary>
    public class StartMenuSpeed : Interfaces.IIntervalSelecter
    {
        public string Name
        {
            get { return Localizator.SG.Get(2162, "Start Menu Speed"); }
        }

        public int MaxVal
        {
            get { return 1000; }
        }

        public int MinVal
        {
            get { return 0; }
        }

        public int Step
        {
            get { return 100; }
        }

        public string Description
        {
            get { return string.Empty; }
        }

        public int Value
        {
            // Convert.ToInt32 parses the stored text, so "400" gives 400, and it throws
            // FormatException on text that is not a number. The setter writes 300 as the string
            // "300".
            get { return Convert.ToInt32(RegistryHelper.GetValue(Registry.CurrentUser, @"Control Panel\Desktop", "MenuShowDelay", 400)); }
            set { RegistryHelper.SetValue(Registry.CurrentUser, @"Control Panel\Desktop", "MenuShowDelay", value.ToString(), RegistryValueKind.String); }
        }
    }
}
