using System;
using Microsoft.Win32;

namespace StartMenuTweaks
{
    /// <summary>
    /// Boolean tweak under localization key 1950; Description always returns an empty string here.
    /// </summary>
    public class DisableInteligentMenu: Interfaces.IBooleanTweaker
    {
        #region IBooleanTweaker Members

        public string Name
        {
            get { return Localizator.SG.Get(1950, "Disable 'Intelligent Menus'"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        public bool Value
        {
            get { return RegistryHelper.GetValue(Registry.CurrentUser, @"Software\Microsoft\Windows\CurrentVersion\Policies\Explorer", "Intellimenus", 0, true); }
            set { RegistryHelper.SetValue(Registry.CurrentUser, @"Software\Microsoft\Windows\CurrentVersion\Policies\Explorer", "Intellimenus", value ? 1 : 0, RegistryValueKind.DWord); }
        }


        #endregion
    }
}
