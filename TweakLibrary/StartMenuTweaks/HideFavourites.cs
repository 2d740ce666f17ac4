/*
 * Reads and sets NoFavoritesMenu in the current user's Explorer policies, where true removes
 * Favorites from the Start menu.
 */
using System;
using Microsoft.Win32;

namespace StartMenuTweaks
{
    /// <summary>
    /// Removes Favorites from the Start menu.
    /// </summary>
    public class HideFavourites: Interfaces.IBooleanTweaker
    {
        #region IBooleanTweaker Members

        public string Name
        {
            get { return Localizator.SG.Get(2028, "Hide 'Favourites'"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        public bool Value
        {
            get { return RegistryHelper.GetValue(Registry.CurrentUser, @"Software\Microsoft\Windows\CurrentVersion\Policies\Explorer", "NoFavoritesMenu", 0, true); }
            // Writes DWORD 1 for true and 0 for false. The getter reads back the same value name
            // from the same Policies\Explorer key.
            set { RegistryHelper.SetValue(Registry.CurrentUser, @"Software\Microsoft\Windows\CurrentVersion\Policies\Explorer", "NoFavoritesMenu", value ? 1 : 0, RegistryValueKind.DWord); }
        }


        #endregion
    }
}
