/*
 * Binds the current user's NoRun Explorer policy to a switch: true writes DWORD 1 and false writes
 * DWORD 0.
 */
using System;
using Microsoft.Win32;

namespace StartMenuTweaks
{
    /// <summary>
    /// Removes Run from the Start menu.
    /// </summary>
    public class HideRun: Interfaces.IBooleanTweaker
    {
        #region IBooleanTweaker Members

        public string Name
        {
            get { return Localizator.SG.Get(2053, "Hide 'Run'"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        public bool Value
        {
            // The getter and setter use the same path and value name. The getter passes 0 as its
            // default and the flag true.
            get { return RegistryHelper.GetValue(Registry.CurrentUser, @"Software\Microsoft\Windows\CurrentVersion\Policies\Explorer", "NoRun", 0, true); }
            set { RegistryHelper.SetValue(Registry.CurrentUser, @"Software\Microsoft\Windows\CurrentVersion\Policies\Explorer", "NoRun", value ? 1 : 0, RegistryValueKind.DWord); }
        }

        #endregion
    }
}
