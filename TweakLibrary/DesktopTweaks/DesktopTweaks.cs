/*
 * Defines desktop and taskbar tweaks as subclasses that bind a display name to one registry value.
 * They go through RegistryDwordTweak, RegistryStringTweak or the two helper bases here.
 * DesktopIcon fixes the HideDesktopIcons key with the pair 0, 1, and ExplorerPolicy fixes the
 * Explorer policies key. Most tweaks live under HKEY_CURRENT_USER, with one under
 * HKEY_CLASSES_ROOT and one under HKEY_LOCAL_MACHINE.
 */
using Microsoft.Win32;

namespace DesktopTweaks
{
    /// <summary>Key paths of the desktop settings and policies.</summary>
    internal static class Keys
    {
        /// <summary>
        /// Same path as ControlPanelTweaks.Keys.ExplorerPolicies, kept separately in this
        /// namespace.
        /// </summary>
        public const string ExplorerPolicies = @"Software\Microsoft\Windows\CurrentVersion\Policies\Explorer";
        public const string Advanced = @"Software\Microsoft\Windows\CurrentVersion\Explorer\Advanced";
        public const string DesktopIcons = @"Software\Microsoft\Windows\CurrentVersion\Explorer\HideDesktopIcons\NewStartPanel";
        public const string NamingTemplates = @"Software\Microsoft\Windows\CurrentVersion\Explorer\NamingTemplates";
        public const string Desktop = @"Control Panel\Desktop";
        public const string Dwm = @"Software\Policies\Microsoft\Windows\DWM";
        public const string DeviceInstall = @"Software\Policies\Microsoft\Windows\DeviceInstall\Settings";
    }

    /// <summary>Shows a desktop icon: its CLSID under HideDesktopIcons is 0 to show it, 1 to hide it.</summary>
    public abstract class DesktopIcon : RegistryDwordTweak
    {
        /// <summary>
        /// The CLSID from each subclass becomes the value name. The pair 0, 1 follows the summary:
        /// 0 for shown, 1 for hidden.
        /// </summary>
        protected DesktopIcon(string name, string clsid) : base(name, Registry.CurrentUser, Keys.DesktopIcons, clsid, 0, 1) { }
    }

    /// <summary>An Explorer policy of HKEY_CURRENT_USER that is on when its DWORD is 1.</summary>
    public abstract class ExplorerPolicy : RegistryDwordTweak
    {
        protected ExplorerPolicy(string name, string valueName) : base(name, Registry.CurrentUser, Keys.ExplorerPolicies, valueName) { }
    }

    /// <summary>
    /// Each subclass passes a CLSID string exactly as written; the class name, not the code, says
    /// which icon it stands for.
    /// </summary>
    public class ShowMyCompOnDesktop : DesktopIcon { public ShowMyCompOnDesktop() : base("Show My Computer on the desktop", "{20D04FE0-3AEA-1069-A2D8-08002B30309D}") { } }
    public class RestoreMyDocuments : DesktopIcon { public RestoreMyDocuments() : base("Show My Documents on the desktop", "{450D8FBA-AD25-11D0-98A8-0800361B1103}") { } }
    public class RestoreMyNetworkPlaces : DesktopIcon { public RestoreMyNetworkPlaces() : base("Show My Network Places on the desktop", "{208D2C60-3AEA-1069-A2D7-08002B30309D}") { } }
    public class EnableRecycleBin : DesktopIcon { public EnableRecycleBin() : base("Show the Recycle Bin on the desktop", "{645FF040-5081-101B-9F08-00AA002F954E}") { } }
    public class ShowIEToDesktop : DesktopIcon { public ShowIEToDesktop() : base("Show Internet Explorer on the desktop", "{871C5380-42A0-1069-A2EA-08002B30309D}") { } }
    public class RemoveSharedDocuments : ExplorerPolicy { public RemoveSharedDocuments() : base("Remove Shared Documents from My Computer", "NoSharedDocuments") { } }
    public class HideAllItems : ExplorerPolicy { public HideAllItems() : base("Hide all items on the desktop", "NoDesktop") { } }
    public class NoBandCustomize : ExplorerPolicy { public NoBandCustomize() : base("Prevent adding, moving and closing taskbar toolbars", "NoCloseDragDropBands") { } }
    public class DisablePropertiesMyComputer : ExplorerPolicy { public DisablePropertiesMyComputer() : base("Remove Properties from the My Computer menu", "NoPropertiesMyComputer") { } }
    public class NoPropertiesMyDocuments : ExplorerPolicy { public NoPropertiesMyDocuments() : base("Remove Properties from the My Documents menu", "NoPropertiesMyDocuments") { } }
    public class NoPropertiesRecycleBin : ExplorerPolicy { public NoPropertiesRecycleBin() : base("Remove Properties from the Recycle Bin menu", "NoPropertiesRecycleBin") { } }

    /// <summary>
    /// These two pass the pair 0, 1 in the same order as DesktopIcon, so their 'Do not show' tweak
    /// is on when ShowInfoTip or EnableBalloonTips holds 0.
    /// </summary>
    public class DeActivateDesktopInfoTip : RegistryDwordTweak { public DeActivateDesktopInfoTip() : base("Do not show pop-up descriptions of desktop items", Registry.CurrentUser, Keys.Advanced, "ShowInfoTip", 0, 1) { } }
    public class DeactivateTaskbarBalloonInfo : RegistryDwordTweak { public DeactivateTaskbarBalloonInfo() : base("Do not show balloon tips on the taskbar", Registry.CurrentUser, Keys.Advanced, "EnableBalloonTips", 0, 1) { } }
    public class DisableDeskCleanUp : ExplorerPolicy { public DisableDeskCleanUp() : base("Disable the Desktop Cleanup Wizard", "NoDesktopCleanupWizard") { } }
    /// <summary>
    /// The pair is the strings "1" and "0", passed to RegistryStringTweak for DragFullWindows under
    /// Control Panel\Desktop.
    /// </summary>
    public class MoveWindowsFiled : RegistryStringTweak { public MoveWindowsFiled() : base("Show window contents while dragging", Registry.CurrentUser, Keys.Desktop, "DragFullWindows", "1", "0") { } }
    public class NoRightClick : ExplorerPolicy { public NoRightClick() : base("Disable the desktop context menu", "NoViewContextMenu") { } }
    /// <summary>
    /// The only tweak here under HKEY_CLASSES_ROOT. Its pair is null and an empty string, where the
    /// tweak above passes two non-empty strings.
    /// </summary>
    public class RemoveArrowShortcut : RegistryStringTweak { public RemoveArrowShortcut() : base("Remove the arrow from shortcut icons", Registry.ClassesRoot, "lnkfile", "IsShortcut", null, "") { } }
    /// <summary>
    /// The only tweak here under HKEY_LOCAL_MACHINE. If its write throws, TweakControlFactory.Write
    /// shows the error and marks nothing as changed.
    /// </summary>
    public class RemoveFoundNewHardwareBalloon : RegistryDwordTweak { public RemoveFoundNewHardwareBalloon() : base("Do not show the Found New Hardware balloons", Registry.LocalMachine, Keys.DeviceInstall, "DisableBalloonTips") { } }
    /// <summary>
    /// The pair is "%s.lnk" and null, the reverse order of RemoveArrowShortcut's null-and-empty
    /// pair.
    /// </summary>
    public class RemovePrefixToShortcut : RegistryStringTweak { public RemovePrefixToShortcut() : base("Do not add \"Shortcut to\" to new shortcut names", Registry.CurrentUser, Keys.NamingTemplates, "ShortcutNameTemplate", "%s.lnk", null) { } }
    /// <summary>
    /// The pair 0, 1 sets an enable-style name against a Disallow value: the tweak counts as on
    /// while DisallowFlip3d holds 0.
    /// </summary>
    public class Window3dEffect : RegistryDwordTweak { public Window3dEffect() : base("Enable the 3D window switcher (Flip 3D)", Registry.CurrentUser, Keys.Dwm, "DisallowFlip3d", 0, 1) { } }
}
