/*
 * Declares desktop-shortcut, registry-value and taskbar tweaks for the shell. Most classes only
 * hand a display name, a hive, an ExplorerKeys path and a value name to RegistryDwordTweak or
 * RegistryStringTweak, and a few add explicit numbers or strings. AutoHideTaskbar is the
 * exception: it reads the binary Settings value under StuckRects2, changes one bit and writes the
 * whole array back through RegistryHelper.
 */
using Microsoft.Win32;

/// <summary>Key paths of the taskbar and Explorer settings and policies.</summary>
internal static class ExplorerKeys
{
    /// <summary>
    /// Shared by most tweaks below and identical to MediaPTweakers.Keys.ExplorerPolicies, so both
    /// sets of tweaks write values into this one key.
    /// </summary>
    public const string ExplorerPolicies = @"Software\Microsoft\Windows\CurrentVersion\Policies\Explorer";
    public const string DialogPolicies = @"Software\Microsoft\Windows\CurrentVersion\Policies\Comdlg32";
    public const string Advanced = @"Software\Microsoft\Windows\CurrentVersion\Explorer\Advanced";
    /// <summary>
    /// Only AutoHideTaskbar uses this key, and it reads and writes the Settings value as a whole
    /// array.
    /// </summary>
    public const string TaskbarPosition = @"Software\Microsoft\Windows\CurrentVersion\Explorer\StuckRects2";
    public const string UnloadDll = @"Software\Microsoft\Windows\CurrentVersion\Explorer\AlwaysUnloadDLL";
    public const string NetFramework = @"Software\Microsoft\.NETFramework";
}

/// <summary>
/// Each shortcut hands a title and a command-line string to Desktop.DesktopShortcut; the strings
/// are passed verbatim, so a typo in them is not caught at compile time.
/// </summary>
public class CreatePrintersFolder : Desktop.DesktopShortcut { public CreatePrintersFolder() : base("Printers", "control.exe printers") { } }
public class CreateShowControlPanel : Desktop.DesktopShortcut { public CreateShowControlPanel() : base("Control Panel", "control.exe") { } }
public class CreateShowDesktop : Desktop.DesktopShortcut { public CreateShowDesktop() : base("Show Desktop", "explorer.exe shell:::{3080F90D-D7AD-11D9-BD98-0000947B0257}") { } }

public class HideClock : RegistryDwordTweak { public HideClock() : base("Hide the clock", Registry.CurrentUser, ExplorerKeys.ExplorerPolicies, "HideClock") { } }
public class HideSystemTray : RegistryDwordTweak { public HideSystemTray() : base("Hide the notification area", Registry.CurrentUser, ExplorerKeys.ExplorerPolicies, "NoTrayItemsDisplay") { } }
public class HideTaskbar : RegistryDwordTweak { public HideTaskbar() : base("Hide the taskbar settings", Registry.CurrentUser, ExplorerKeys.ExplorerPolicies, "NoSetTaskbar") { } }
/// <summary>
/// Unlike the four-argument policy entries, this passes two explicit numbers, 0 then 1, to
/// RegistryDwordTweak, as MoveClockToStart and ShowDrivesWithNoMedia also do.
/// </summary>
public class HideTaskbarGroups : RegistryDwordTweak { public HideTaskbarGroups() : base("Do not group similar taskbar buttons", Registry.CurrentUser, ExplorerKeys.Advanced, "TaskbarGlomming", 0, 1) { } }
public class HideWeb : RegistryDwordTweak { public HideWeb() : base("Hide the Address, Links and other toolbars on the taskbar", Registry.CurrentUser, ExplorerKeys.ExplorerPolicies, "NoToolbarsOnTaskbar") { } }
public class LockTaskBar : RegistryDwordTweak { public LockTaskBar() : base("Lock the taskbar", Registry.CurrentUser, ExplorerKeys.ExplorerPolicies, "LockTaskbar") { } }
public class MoveClockToStart : RegistryDwordTweak { public MoveClockToStart() : base("Align the taskbar to the start, beside the Start button", Registry.CurrentUser, ExplorerKeys.Advanced, "TaskbarAl", 0, 1) { } }
/// <summary>
/// Targets HKEY_LOCAL_MACHINE rather than the current user, so the write normally needs
/// administrator rights and applies to every account on the machine.
/// </summary>
public class DisableSEHJIT : RegistryDwordTweak { public DisableSEHJIT() : base("Disable just-in-time debugging of unhandled exceptions", Registry.LocalMachine, ExplorerKeys.NetFramework, "DbgJITDebugLaunchSetting") { } }
public class DisableWindowsSecurityOverlayIcon : RegistryDwordTweak { public DisableWindowsSecurityOverlayIcon() : base("Hide the Windows security notification icon", Registry.CurrentUser, ExplorerKeys.ExplorerPolicies, "HideSCAHealth") { } }
public class DoNotMapExplorerToSlowNetworkLocation : RegistryDwordTweak { public DoNotMapExplorerToSlowNetworkLocation() : base("Do not search the network for shared folders and printers", Registry.CurrentUser, ExplorerKeys.Advanced, "NoNetCrawling") { } }
/// <summary>
/// Passes an empty value name, and "1" with null as its two string arguments, where the browser
/// string tweaks pass "yes" and "no"; it also writes under HKEY_LOCAL_MACHINE.
/// </summary>
public class ExplorerOptimization : RegistryStringTweak { public ExplorerOptimization() : base("Unload unused shell extensions from memory", Registry.LocalMachine, ExplorerKeys.UnloadDll, "", "1", null) { } }
public class HideBrowseButtons : RegistryDwordTweak { public HideBrowseButtons() : base("Hide the Back button in open and save dialogs", Registry.CurrentUser, ExplorerKeys.DialogPolicies, "NoBackButton") { } }
public class ShowDrivesWithNoMedia : RegistryDwordTweak { public ShowDrivesWithNoMedia() : base("Show drives that hold no media", Registry.CurrentUser, ExplorerKeys.Advanced, "HideDrivesWithNoMedia", 0, 1) { } }

/// <summary>Hides the taskbar when the mouse leaves it: bit 0 of byte 8 of the saved taskbar settings.</summary>
public class AutoHideTaskbar : Interfaces.IBooleanTweaker
{
    public string Name
    {
        get { return "Hide the taskbar automatically"; }
    }

    public string Description
    {
        get { return string.Empty; }
    }

    public bool Value
    {
        get
        {
            byte[] settings = RegistryHelper.GetValue(Registry.CurrentUser, ExplorerKeys.TaskbarPosition, "Settings", null) as byte[];
            // The result is true only when the value exists, is a byte array of at least nine
            // bytes, and has bit 0 of byte 8 set. A missing or non-binary value reads as false
            // because "as" yields null. For example, byte 8 = 0x03 gives true and 0x02 gives
            // false.
            return settings != null && settings.Length > 8 && (settings[8] & 1) != 0;
        }
        set
        {
            // This read-modify-write keeps the other stored bytes. When no byte array is stored,
            // it starts from 40 zero bytes instead.
            byte[] settings = RegistryHelper.GetValue(Registry.CurrentUser, ExplorerKeys.TaskbarPosition, "Settings", null) as byte[] ?? new byte[40];
            // Sets or clears only bit 0 of byte 8: turning it on changes 0x02 to 0x03, and turning
            // it off changes 0x03 to 0x02. The int result is cast back to byte.
            settings[8] = (byte)(value ? settings[8] | 1 : settings[8] & ~1);
            // Writes the whole array back as REG_BINARY, replacing the stored value.
            RegistryHelper.SetValue(Registry.CurrentUser, ExplorerKeys.TaskbarPosition, "Settings", settings, RegistryValueKind.Binary);
        }
    }
}
