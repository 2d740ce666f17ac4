/*
 * Exposes the current user's ClearRecentDocsOnExit Explorer policy as a switch, storing DWORD 1
 * for true and 0 for false.
 */
using System;
using Microsoft.Win32;

namespace StartMenuTweaks
{
    /// <summary>
    /// Clears the list of recently opened documents when the user logs off.
    /// </summary>
    public class ClearRecentItemsOnExit : Interfaces.IBooleanTweaker
    {
        public string Name
        {
            get { return Localizator.SG.Get(1902, "Clear 'Recent Items' on Shut Down"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        public bool Value
        {
            // The getter and setter use the same hive, key and value name. The getter passes 0 as
            // its default together with the flag true.
            get { return RegistryHelper.GetValue(Registry.CurrentUser, @"Software\Microsoft\Windows\CurrentVersion\Policies\Explorer", "ClearRecentDocsOnExit", 0, true); }
            set { RegistryHelper.SetValue(Registry.CurrentUser, @"Software\Microsoft\Windows\CurrentVersion\Policies\Explorer", "ClearRecentDocsOnExit", value ? 1 : 0, RegistryValueKind.DWord); }
        }
    }
}
