/*
 * Reads and sets NoSearchProgramsInStartMenu in the current user's Explorer policies. The class is
 * marked with VistaOnlyAttribute, and true keeps programs out of Start menu search.
 */
using System;
using Microsoft.Win32;

namespace StartMenuTweaks
{
    /// <summary>
    /// Keeps the Start menu search out of programs.
    /// </summary>
    [Interfaces.VistaOnlyAttribute()]
    public class DontSearchPrograms: Interfaces.IBooleanTweaker
    {
        #region IBooleanTweaker Members

        public string Name
        {
            get { return Localizator.SG.Get(1989, "Don't search programs"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        public bool Value
        {
            get { return RegistryHelper.GetValue(Registry.CurrentUser, @"Software\Microsoft\Windows\CurrentVersion\Policies\Explorer", "NoSearchProgramsInStartMenu", 0, true); }
            // Writes DWORD 1 for true and 0 for false. This value is separate from the files and
            // Favorites values of the two sibling DontSearch tweaks.
            set { RegistryHelper.SetValue(Registry.CurrentUser, @"Software\Microsoft\Windows\CurrentVersion\Policies\Explorer", "NoSearchProgramsInStartMenu", value ? 1 : 0, RegistryValueKind.DWord); }
        }

        #endregion
    }
}
