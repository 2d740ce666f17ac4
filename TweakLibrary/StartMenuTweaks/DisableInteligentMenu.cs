/*
 * Reads and sets the Intellimenus value in the current user's Explorer policies, where true turns
 * personalized menus off.
 */
using System;
using Microsoft.Win32;

namespace StartMenuTweaks
{
    /// <summary>
    /// Turns off personalized menus, which hide the Start menu items not used lately.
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
            // Stored as DWORD 1 for true and 0 for false. The getter reads the same value name
            // from the same Policies\Explorer key that the setter writes.
            set { RegistryHelper.SetValue(Registry.CurrentUser, @"Software\Microsoft\Windows\CurrentVersion\Policies\Explorer", "Intellimenus", value ? 1 : 0, RegistryValueKind.DWord); }
        }


        #endregion
    }
}
