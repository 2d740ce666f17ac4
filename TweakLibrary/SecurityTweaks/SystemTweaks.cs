/*
 * Declares small registry switches for file system, memory, logon, disk layout and Explorer policy
 * settings. Each class only hands its name, hive, key path, value name and on/off values to
 * RegistryDwordTweak or RegistryStringTweak. All reading and writing happens in those base
 * classes, and SystemKeys keeps the shared key paths in one place.
 */
using Microsoft.Win32;

namespace SecurityTweaks
{
    /// <summary>Key paths of the file system, disk and shell settings below.</summary>
    internal static class SystemKeys
    {
        public const string FileSystem = @"SYSTEM\CurrentControlSet\Control\FileSystem";
        public const string MemoryManagement = @"SYSTEM\CurrentControlSet\Control\Session Manager\Memory Management";
        public const string Winlogon = @"SOFTWARE\Microsoft\Windows NT\CurrentVersion\Winlogon";
        public const string BootOptimize = @"SOFTWARE\Microsoft\Dfrg\BootOptimizeFunction";
        public const string OptimalLayout = @"SOFTWARE\Microsoft\Windows\CurrentVersion\OptimalLayout";
        /// <summary>
        /// ExplorerPolicies is used with the current user's hive. The other paths are used with the
        /// local machine hive.
        /// </summary>
        public const string ExplorerPolicies = @"Software\Microsoft\Windows\CurrentVersion\Policies\Explorer";
    }

    /// <summary>
    /// With onValue 1 and offValue 0, true stores DWORD 1 and false stores DWORD 0. The read passes
    /// offValue 0 as its default.
    /// </summary>
    public class Disable83NameCreationOnNTFS : RegistryDwordTweak { public Disable83NameCreationOnNTFS() : base("Disable 8.3 file name creation on NTFS", Registry.LocalMachine, SystemKeys.FileSystem, "NtfsDisable8dot3NameCreation", 1, 0) { } }
    public class DisableNTFSLastAccessTimeStamp : RegistryDwordTweak { public DisableNTFSLastAccessTimeStamp() : base("Disable the NTFS last access time stamp", Registry.LocalMachine, SystemKeys.FileSystem, "NtfsDisableLastAccessUpdate", 1, 0) { } }
    /// <summary>
    /// No off value is given, so onValue is 1 and offValue is null. False deletes
    /// NoTrayContextMenu, and the read default is ~1, which is -2 and can never equal 1.
    /// </summary>
    public class DisableTaskbarContextMenu : RegistryDwordTweak { public DisableTaskbarContextMenu() : base("Disable the taskbar context menu", Registry.CurrentUser, SystemKeys.ExplorerPolicies, "NoTrayContextMenu") { } }
    public class DisableWindowsFileProtection : RegistryDwordTweak { public DisableWindowsFileProtection() : base("Disable Windows File Protection", Registry.LocalMachine, SystemKeys.Winlogon, "SFCDisable", 1, 0) { } }
    /// <summary>
    /// A string pair: true writes "Y" and false writes "N". The read compares with "Y"
    /// case-sensitively, so "y" or a non-string value reads as false.
    /// </summary>
    public class HDBootDefrag : RegistryStringTweak { public HDBootDefrag() : base("Defragment boot files at startup", Registry.LocalMachine, SystemKeys.BootOptimize, "Enable", "Y", "N") { } }
    public class HDClearPagefileOnShutdown : RegistryDwordTweak { public HDClearPagefileOnShutdown() : base("Clear the page file at shutdown", Registry.LocalMachine, SystemKeys.MemoryManagement, "ClearPageFileAtShutdown", 1, 0) { } }
    public class OptimizeHardDriveWhenIdle : RegistryDwordTweak { public OptimizeHardDriveWhenIdle() : base("Optimize the hard disk layout when idle", Registry.LocalMachine, SystemKeys.OptimalLayout, "EnableAutoLayout", 1, 0) { } }
}
