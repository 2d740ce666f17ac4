/*
 * Hides Computer in the Start menu through Start_ShowMyComputer under Explorer's Advanced key. The
 * number stored there runs opposite to this switch.
 */
using System;
using Microsoft.Win32;


namespace StartMenuTweaks
{
    /// <summary>
    /// Hides Computer in the Start menu.
    /// </summary>
    public class HideMyComputer : Interfaces.IBooleanTweaker
    {
        #region IBooleanTweaker Members

        public string Name
        {
            get { return Localizator.SG.Get(2040, "Hide 'Computer'"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        public bool Value
        {
            // True writes 0 and false writes 1. The getter passes default 1 and the flag false, as
            // HideControlPanel does for its inverted value.
            get { return RegistryHelper.GetValue(Registry.CurrentUser, @"Software\Microsoft\Windows\CurrentVersion\Explorer\Advanced", "Start_ShowMyComputer", 1, false); }
            set { RegistryHelper.SetValue(Registry.CurrentUser, @"Software\Microsoft\Windows\CurrentVersion\Explorer\Advanced", "Start_ShowMyComputer", value ? 0 : 1, RegistryValueKind.DWord); }
        }

        #endregion
    }
}
