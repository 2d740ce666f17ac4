/*
 * Reads and sets the current user's DisableWindowsUpdateAccess policy value. Despite the class
 * name, a true Value means access to Windows Update features is taken away.
 */
using System;
using Microsoft.Win32;

namespace SecurityTweaks
{
    /// <summary>
    /// Takes away the user's access to all Windows Update features.
    /// </summary>
    public class AllowAllUpdateFeatures : Interfaces.IBooleanTweaker
    {
        #region IBooleanTweaker Members

        public string Name
        {
            get { return Localizator.SG.Get(1891, "Disable access to all WU Features."); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        public bool Value
        {
            get { return RegistryHelper.GetValue(Registry.CurrentUser, @"Software\Microsoft\Windows\CurrentVersion\Policies\WindowsUpdate", "DisableWindowsUpdateAccess", 0, true); }
            // True is written as DWORD 1 and false as 0 under the user's Policies\WindowsUpdate
            // key, the same key and value the getter reads.
            set { RegistryHelper.SetValue(Registry.CurrentUser, @"Software\Microsoft\Windows\CurrentVersion\Policies\WindowsUpdate", "DisableWindowsUpdateAccess", value ? 1 : 0, RegistryValueKind.DWord); }
        }

        #endregion
    }
}
