/*
 * Reads and sets NoStartMenuSubFolders in the current user's Explorer policies, where true removes
 * the user's own folders from the Start menu.
 */
using System;
using Microsoft.Win32;

namespace StartMenuTweaks
{
    /// <summary>
    /// Removes the user's own folders from the Start menu.
    /// </summary>
    public class DisableStartMenuSubfolders : Interfaces.IBooleanTweaker
    {
        public string Name
        {
            get { return Localizator.SG.Get(1970, "Disable Start Menu subfolders"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        public bool Value
        {
            get { return RegistryHelper.GetValue(Registry.CurrentUser, @"Software\Microsoft\Windows\CurrentVersion\Policies\Explorer", "NoStartMenuSubFolders", 0, true); }
            // Writes DWORD 1 for true and 0 for false under the same Policies\Explorer key and
            // value name that the getter reads.
            set { RegistryHelper.SetValue(Registry.CurrentUser, @"Software\Microsoft\Windows\CurrentVersion\Policies\Explorer", "NoStartMenuSubFolders", value ? 1 : 0, RegistryValueKind.DWord); }
        }
    }
}
