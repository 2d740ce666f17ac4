/*
 * Exposes the current user's NoStartMenuPinnedList Explorer policy as a switch, with true written
 * as DWORD 1 and false as DWORD 0.
 */
using System;
using Microsoft.Win32;


namespace StartMenuTweaks
{
    /// <summary>
    /// Removes the list of pinned programs from the Start menu.
    /// </summary>
    public class RemovePinnedPorgams : Interfaces.IBooleanTweaker
    {
        #region IBooleanTweaker Members

        public string Name
        {
            get { return Localizator.SG.Get(2141, "Remove 'Pinned Programs' list"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        public bool Value
        {
            // Reading passes 0 as the default and the flag true, as the other non-inverted
            // Explorer policy switches in this folder do.
            get { return RegistryHelper.GetValue(Registry.CurrentUser, @"Software\Microsoft\Windows\CurrentVersion\Policies\Explorer", "NoStartMenuPinnedList", 0, true); }
            set { RegistryHelper.SetValue(Registry.CurrentUser, @"Software\Microsoft\Windows\CurrentVersion\Policies\Explorer", "NoStartMenuPinnedList", value ? 1 : 0, RegistryValueKind.DWord); }
        }


        #endregion
    }
}
