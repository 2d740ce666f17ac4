/*
 * Ties the current user's NoSMHelp Explorer policy to a switch: true stores DWORD 1 and false
 * stores DWORD 0.
 */
using System;
using Microsoft.Win32;

namespace StartMenuTweaks
{
    /// <summary>
    /// Removes Help and Support from the Start menu.
    /// </summary>
    public class HideHelpPanel : Interfaces.IBooleanTweaker
    {
        #region IBooleanTweaker Members

        public string Name
        {
            get { return Localizator.SG.Get(2033, "Hide 'Help and Support'"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        public bool Value
        {
            // Both accessors repeat the same key path and value name, so a change to one must also
            // be made to the other.
            get { return RegistryHelper.GetValue(Registry.CurrentUser, @"Software\Microsoft\Windows\CurrentVersion\Policies\Explorer", "NoSMHelp", 0, true); }
            set { RegistryHelper.SetValue(Registry.CurrentUser, @"Software\Microsoft\Windows\CurrentVersion\Policies\Explorer", "NoSMHelp", value ? 1 : 0, RegistryValueKind.DWord); }
        }

        #endregion
    }
}
