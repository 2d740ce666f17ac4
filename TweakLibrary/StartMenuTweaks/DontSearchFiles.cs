/*
 * Reads and sets NoSearchFilesInStartMenu in the current user's Explorer policies. The class is
 * marked with VistaOnlyAttribute, and true keeps files out of Start menu search.
 */
using System;
using Microsoft.Win32;

namespace StartMenuTweaks
{
    /// <summary>
    /// Keeps the Start menu search out of files.
    /// </summary>
    [Interfaces.VistaOnlyAttribute()]
    public class DontSearchFiles : Interfaces.IBooleanTweaker
    {
        #region IBooleanTweaker Members

        public string Name
        {
            get { return Localizator.SG.Get(1988, "Don't search files"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        public bool Value
        {
            get { return RegistryHelper.GetValue(Registry.CurrentUser, @"Software\Microsoft\Windows\CurrentVersion\Policies\Explorer", "NoSearchFilesInStartMenu", 0, true); }
            // Writes DWORD 1 for true and 0 for false. The getter and setter name only this value,
            // so a change here touches no other search setting.
            set { RegistryHelper.SetValue(Registry.CurrentUser, @"Software\Microsoft\Windows\CurrentVersion\Policies\Explorer", "NoSearchFilesInStartMenu", value ? 1 : 0, RegistryValueKind.DWord); }
        }

        #endregion
    }
}
