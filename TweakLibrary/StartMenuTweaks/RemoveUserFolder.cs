/*
 * Binds NoUserFolderInStartMenu in the current user's Explorer policies to a switch: true stores
 * DWORD 1 and false stores DWORD 0.
 */
using System;
using Microsoft.Win32;


namespace StartMenuTweaks
{
    /// <summary>
    /// Removes the user's folder from the Start menu.
    /// </summary>
    public class RemoveUserFolder : Interfaces.IBooleanTweaker
    {
        #region IBooleanTweaker Members

        public string Name
        {
            get { return Localizator.SG.Get(2149, "Remove User folder from Start Menu"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        public bool Value
        {
            // False writes 0 instead of removing the value, so the key keeps an explicit off
            // state. The getter passes 0 and the flag true.
            get { return RegistryHelper.GetValue(Registry.CurrentUser, @"Software\Microsoft\Windows\CurrentVersion\Policies\Explorer", "NoUserFolderInStartMenu", 0, true); }
            set { RegistryHelper.SetValue(Registry.CurrentUser, @"Software\Microsoft\Windows\CurrentVersion\Policies\Explorer", "NoUserFolderInStartMenu", value ? 1 : 0, RegistryValueKind.DWord); }
        }

        #endregion
    }
}
