/*
 * Maps NoStartMenuMyMusic in the current user's Explorer policies to a switch. The setter writes
 * DWORD 1 or 0 and never deletes the value.
 */
using System;
using Microsoft.Win32;

namespace StartMenuTweaks
{
    /// <summary>
    /// Removes Music from the Start menu.
    /// </summary>
    public class HideMuzicFolder : Interfaces.IBooleanTweaker
    {
        #region IBooleanTweaker Members

        public string Name
        {
            get { return Localizator.SG.Get(2039, "Hide 'Music'"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        public bool Value
        {
            // The key path and value name must match the setter's exactly, or a written state will
            // not be read back.
            get { return RegistryHelper.GetValue(Registry.CurrentUser, @"Software\Microsoft\Windows\CurrentVersion\Policies\Explorer", "NoStartMenuMyMusic", 0, true); }
            set { RegistryHelper.SetValue(Registry.CurrentUser, @"Software\Microsoft\Windows\CurrentVersion\Policies\Explorer", "NoStartMenuMyMusic", value ? 1 : 0, RegistryValueKind.DWord); }
        }


        #endregion
    }
}
