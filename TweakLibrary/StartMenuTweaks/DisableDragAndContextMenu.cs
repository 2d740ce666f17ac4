/*
 * Reads and sets the current user's Explorer policy NoChangeStartMenu. True stops dragging,
 * dropping and right-click menus in the Start menu.
 */
using System;
using Microsoft.Win32;

namespace StartMenuTweaks
{
    /// <summary>
    /// Stops the user from dragging, dropping and right-clicking items in the Start menu.
    /// </summary>
    public class DisableDragAndContextMenu : Interfaces.IBooleanTweaker
    {
        #region IBooleanTweaker Members

        public string Name
        {
            get { return Localizator.SG.Get(1936, "Disable drag-and-drop and context menu"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        public bool Value
        {
            get { return RegistryHelper.GetValue(Registry.CurrentUser, @"Software\Microsoft\Windows\CurrentVersion\Policies\Explorer", "NoChangeStartMenu", 0, true); }
            // Writes DWORD 1 for true and 0 for false under Policies\Explorer, a key shared with
            // the other Start menu policy tweaks, each of which owns one value name.
            set { RegistryHelper.SetValue(Registry.CurrentUser, @"Software\Microsoft\Windows\CurrentVersion\Policies\Explorer", "NoChangeStartMenu", value ? 1 : 0, RegistryValueKind.DWord); }
        }

        #endregion
    }
}
