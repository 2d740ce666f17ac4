/*
 * Binds the current user's StartMenuLogOff Explorer policy to a switch, written as DWORD 1 for
 * true and 0 for false.
 */
using System;
using Microsoft.Win32;

namespace StartMenuTweaks
{
    /// <summary>
    /// Removes Log Off from the Start menu.
    /// </summary>
    public class HideLogoff : Interfaces.IBooleanTweaker
    {
        #region IBooleanTweaker Members

        public string Name
        {
            get { return Localizator.SG.Get(2037, "Hide 'Log Off'"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        public bool Value
        {
            // The read passes 0 as the default and the flag true, as the other non-inverted
            // Explorer policy switches in this document do.
            get { return RegistryHelper.GetValue(Registry.CurrentUser, @"Software\Microsoft\Windows\CurrentVersion\Policies\Explorer", "StartMenuLogOff", 0, true); }
            set { RegistryHelper.SetValue(Registry.CurrentUser, @"Software\Microsoft\Windows\CurrentVersion\Policies\Explorer", "StartMenuLogOff", value ? 1 : 0, RegistryValueKind.DWord); }
        }


        #endregion
    }
}
