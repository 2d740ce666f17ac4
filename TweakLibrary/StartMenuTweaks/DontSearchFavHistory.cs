/*
 * Reads and sets NoSearchInternetInStartMenu in the current user's Explorer policies. The class is
 * marked with VistaOnlyAttribute, and true keeps Start menu search out of Favorites and browsing
 * history.
 */
using System;
using Microsoft.Win32;

namespace StartMenuTweaks
{
    /// <summary>
    /// Keeps the Start menu search out of the Favorites and the browsing history.
    /// </summary>
    [Interfaces.VistaOnlyAttribute()]
    public class DontSearchFavHistory : Interfaces.IBooleanTweaker
    {

        #region IBooleanTweaker Members

        public string Name
        {
            get { return Localizator.SG.Get(1987, "Don't search favourites and Internet History"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        public bool Value
        {
            get { return RegistryHelper.GetValue(Registry.CurrentUser, @"Software\Microsoft\Windows\CurrentVersion\Policies\Explorer", "NoSearchInternetInStartMenu", 0, true); }
            // Writes DWORD 1 for true and 0 for false. DontSearchFiles and DontSearchPrograms each
            // own a separate value, so the three can be set independently.
            set { RegistryHelper.SetValue(Registry.CurrentUser, @"Software\Microsoft\Windows\CurrentVersion\Policies\Explorer", "NoSearchInternetInStartMenu", value ? 1 : 0, RegistryValueKind.DWord); }
        }

        #endregion
    }
}
