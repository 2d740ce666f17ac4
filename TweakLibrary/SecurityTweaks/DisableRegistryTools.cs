/*
 * Exposes the current user's DisableRegistryTools policy value as a switch: true is stored as
 * DWORD 1 and false as DWORD 0.
 */
using System;
using Microsoft.Win32;

namespace SecurityTweaks
{
   /// <summary>
   /// Stops the user from running the Registry Editor.
   /// </summary>
   public class DisableRegistryTools : Interfaces.IBooleanTweaker
    {
        #region IBooleanTweaker Members

        public string Name
        {
            get { return Localizator.SG.Get(1961, "Disable Registry Tools"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        public bool Value
        {
            // The getter passes RegistryHelper a default of 0 and the flag true. The setter never
            // deletes the value, so turning the switch off leaves an explicit 0 behind.
            get { return RegistryHelper.GetValue(Registry.CurrentUser, @"Software\Microsoft\Windows\CurrentVersion\Policies\System", "DisableRegistryTools", 0, true); }
            set { RegistryHelper.SetValue(Registry.CurrentUser, @"Software\Microsoft\Windows\CurrentVersion\Policies\System", "DisableRegistryTools", value ? 1 : 0, RegistryValueKind.DWord); }
        }

        #endregion
    }
}
