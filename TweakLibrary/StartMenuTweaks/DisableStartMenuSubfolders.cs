using System;
using Microsoft.Win32;

namespace StartMenuTweaks
{
    /// <summary>
    /// Boolean tweak under localization key 1970; Description is always empty.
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
            set { RegistryHelper.SetValue(Registry.CurrentUser, @"Software\Microsoft\Windows\CurrentVersion\Policies\Explorer", "NoStartMenuSubFolders", value ? 1 : 0, RegistryValueKind.DWord); }
        }
    }
}
