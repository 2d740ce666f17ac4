/*
 * Ties the current user's NoClose Explorer policy to a switch, with true stored as DWORD 1 and
 * false as DWORD 0.
 */
using System;
using Microsoft.Win32;

namespace StartMenuTweaks
{
    /// <summary>
    /// Removes Shut Down from the Start menu.
    /// </summary>
    public class HideShutdown : Interfaces.IBooleanTweaker
    {
        #region IBooleanTweaker Members

        public string Name
        {
            get { return Localizator.SG.Get(2146, "Hide 'Shut Down'"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        public bool Value
        {
            // Only the NoClose value is read or written. The other values in the Policies\Explorer
            // key are left as they are.
            get { return RegistryHelper.GetValue(Registry.CurrentUser, @"Software\Microsoft\Windows\CurrentVersion\Policies\Explorer", "NoClose", 0, true); }
            set { RegistryHelper.SetValue(Registry.CurrentUser, @"Software\Microsoft\Windows\CurrentVersion\Policies\Explorer", "NoClose", value ? 1 : 0, RegistryValueKind.DWord); }
        }

        #endregion
    }
}
