/*
 * Reads and sets NoSearchComputerLinkInStartMenu in the current user's Explorer policies. The
 * class is marked with VistaOnlyAttribute, and true removes the Search Computer link from Start
 * menu search.
 */
using System;
using Microsoft.Win32;

namespace StartMenuTweaks
{
    /// <summary>
    /// Removes the "Search Computer" link from the Start menu search.
    /// </summary>
    [Interfaces.VistaOnlyAttribute()]
    public class RemoveSearchComputer : Interfaces.IBooleanTweaker
    {
        #region IBooleanTweaker Members

        public string Name
        {
            get { return Localizator.SG.Get(2144, "Remove 'Search Computer' link"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        public bool Value
        {
            get { return RegistryHelper.GetValue(Registry.CurrentUser, @"Software\Microsoft\Windows\CurrentVersion\Policies\Explorer", "NoSearchComputerLinkInStartMenu", 0, true); }
            // Writes DWORD 1 for true and 0 for false. This value is kept apart from the three
            // Start menu search values owned by the DontSearch tweaks.
            set { RegistryHelper.SetValue(Registry.CurrentUser, @"Software\Microsoft\Windows\CurrentVersion\Policies\Explorer", "NoSearchComputerLinkInStartMenu", value ? 1 : 0, RegistryValueKind.DWord); }
        }

        #endregion
    }
}
