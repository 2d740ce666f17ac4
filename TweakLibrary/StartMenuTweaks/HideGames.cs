/*
 * Reads and sets NoStartMenuMyGames in the current user's Explorer policies. The class is marked
 * with VistaOnlyAttribute, and true removes Games from the Start menu.
 */
using System;
using Microsoft.Win32;

namespace StartMenuTweaks
{
    /// <summary>
    /// Removes Games from the Start menu.
    /// </summary>
    [Interfaces.VistaOnlyAttribute()]
    public class HideGames : Interfaces.IBooleanTweaker
    {
        #region IBooleanTweaker Members

        public string Name
        {
            get { return Localizator.SG.Get(2030, "Hide 'Games'") ; }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        public bool Value
        {
            get { return RegistryHelper.GetValue(Registry.CurrentUser, @"Software\Microsoft\Windows\CurrentVersion\Policies\Explorer", "NoStartMenuMyGames", 0, true); }
            // Writes DWORD 1 for true and 0 for false. The getter and setter share the same key
            // and value name.
            set { RegistryHelper.SetValue(Registry.CurrentUser, @"Software\Microsoft\Windows\CurrentVersion\Policies\Explorer", "NoStartMenuMyGames", value ? 1 : 0, RegistryValueKind.DWord); }
        }

        #endregion
    }
}
