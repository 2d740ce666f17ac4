/*
 * Maps NoStartMenuMorePrograms in the current user's Explorer policies onto a switch, written as
 * DWORD 1 for true and 0 for false.
 */
using System;
using Microsoft.Win32;

namespace StartMenuTweaks
{
   /// <summary>
   /// Removes All Programs from the Start menu.
   /// </summary>
   public class RemoveAllPorgams : Interfaces.IBooleanTweaker
    {
        #region IBooleanTweaker Members

        public string Name
        {
            get { return Localizator.SG.Get(2134, "Remove 'All Programs'"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        public bool Value
        {
            // The getter passes 0 as its default and the flag true. The setter keeps the value
            // present in both states.
            get { return RegistryHelper.GetValue(Registry.CurrentUser, @"Software\Microsoft\Windows\CurrentVersion\Policies\Explorer", "NoStartMenuMorePrograms", 0, true); }
            set { RegistryHelper.SetValue(Registry.CurrentUser, @"Software\Microsoft\Windows\CurrentVersion\Policies\Explorer", "NoStartMenuMorePrograms", value ? 1 : 0, RegistryValueKind.DWord); }
        }

        #endregion
    }
}
