/*
 * Declares media player, backup and thumbnail tweaks as thin RegistryDwordTweak subclasses.
 * PlayerPolicy fixes HKEY_CURRENT_USER and the player policy key, and BackupPolicy fixes
 * HKEY_LOCAL_MACHINE and the backup policy key, so their subclasses pass only a name and a value
 * name. Entries that need another hive, key or explicit numbers call RegistryDwordTweak directly.
 * The nested namespaces resolve Keys to MediaPTweakers.Keys through the enclosing namespace.
 */
using Microsoft.Win32;

namespace MediaPTweakers
{
    /// <summary>Key paths of the media player, backup and Explorer policies.</summary>
    internal static class Keys
    {
        /// <summary>
        /// Used under both hives: PlayerPolicy writes it under HKEY_CURRENT_USER and
        /// DisableMPAutorupdate under HKEY_LOCAL_MACHINE, and these are separate keys.
        /// </summary>
        public const string PlayerPolicies = @"Software\Policies\Microsoft\WindowsMediaPlayer";
        public const string PlayerPreferences = @"Software\Microsoft\MediaPlayer\Preferences";
        public const string BackupPolicies = @"Software\Policies\Microsoft\Windows\Backup\Client";
        /// <summary>
        /// Same path as ExplorerKeys.ExplorerPolicies, so the thumbnail tweaks write into the key
        /// the taskbar policies use.
        /// </summary>
        public const string ExplorerPolicies = @"Software\Microsoft\Windows\CurrentVersion\Policies\Explorer";
    }

    /// <summary>A media player policy of HKEY_CURRENT_USER that is on when its DWORD is 1.</summary>
    public abstract class PlayerPolicy : RegistryDwordTweak
    {
        /// <summary>
        /// The hive and key are fixed here, so a player switch that needs the machine hive must
        /// call RegistryDwordTweak itself, as DisableMPAutorupdate does.
        /// </summary>
        protected PlayerPolicy(string name, string valueName) : base(name, Registry.CurrentUser, Keys.PlayerPolicies, valueName) { }
    }

    /// <summary>
    /// Only the value name tells these switches apart; reusing one would make two classes toggle
    /// the same value.
    /// </summary>
    public class DisableCodecDownload : PlayerPolicy { public DisableCodecDownload() : base("Prevent codec download", "PreventCodecDownload") { } }
    public class DisableDVDDataRetrieval : PlayerPolicy { public DisableDVDDataRetrieval() : base("Prevent CD and DVD media information retrieval", "PreventCDDVDMetadataRetrieval") { } }
    public class DisableMusicFileDataRetrieval : PlayerPolicy { public DisableMusicFileDataRetrieval() : base("Prevent music file media information retrieval", "PreventMusicFileMetadataRetrieval") { } }
    public class DisableRadioPresetRetrieval : PlayerPolicy { public DisableRadioPresetRetrieval() : base("Prevent radio station preset retrieval", "PreventRadioPresetsRetrieval") { } }
    public class DisableRecentList : PlayerPolicy { public DisableRecentList() : base("Do not keep the list of recently played files", "DisableMRU") { } }
    public class HideAnchorWindows : PlayerPolicy { public HideAnchorWindows() : base("Do not show the anchor window", "DoNotShowAnchor") { } }
    public class HideNetworkTab : PlayerPolicy { public HideNetworkTab() : base("Hide the Network tab", "HideNetworkTab") { } }
    public class HidePrivacyTab : PlayerPolicy { public HidePrivacyTab() : base("Hide the Privacy tab", "HidePrivacyTab") { } }
    public class HideSecurityTab : PlayerPolicy { public HideSecurityTab() : base("Hide the Security tab", "HideSecurityTab") { } }
    public class LeaveScreensaverEnabled : PlayerPolicy { public LeaveScreensaverEnabled() : base("Allow the screen saver during playback", "EnableScreenSaver") { } }
    /// <summary>
    /// Writes under HKEY_LOCAL_MACHINE, which normally needs administrator rights.
    /// </summary>
    public class DisableMPAutorupdate : RegistryDwordTweak { public DisableMPAutorupdate() : base("Prevent automatic updates of the media player", Registry.LocalMachine, Keys.PlayerPolicies, "DisableAutoUpdate") { } }
    /// <summary>
    /// Passes 0 then 1 explicitly and writes RunScriptCommands under the preferences key, not the
    /// policy key.
    /// </summary>
    public class DisableScriptExec : RegistryDwordTweak { public DisableScriptExec() : base("Do not run script commands in media files", Registry.CurrentUser, Keys.PlayerPreferences, "RunScriptCommands", 0, 1) { } }
}

namespace MediaPTweakers.Backups
{
    /// <summary>A backup policy of HKEY_LOCAL_MACHINE that is on when its DWORD is 1.</summary>
    public abstract class BackupPolicy : RegistryDwordTweak
    {
        /// <summary>
        /// Every backup switch lands under HKEY_LOCAL_MACHINE, so applying any of them normally
        /// needs administrator rights.
        /// </summary>
        protected BackupPolicy(string name, string valueName) : base(name, Registry.LocalMachine, Keys.BackupPolicies, valueName) { }
    }

    public class DisableBackupRestore : BackupPolicy { public DisableBackupRestore() : base("Turn off backup configuration", "DisableBackupLauncher") { } }
    public class DisableBackupTab : BackupPolicy { public DisableBackupTab() : base("Turn off the ability to back up data files", "DisableBackupUI") { } }
    public class DisableBackupToCDDV : BackupPolicy { public DisableBackupToCDDV() : base("Prevent backing up to CD or DVD", "DisableBackupToOptical") { } }
    public class DisableBackupToDisks : BackupPolicy { public DisableBackupToDisks() : base("Prevent backing up to local disks", "DisableBackupToDisk") { } }
    public class DisableBackupToNetwork : BackupPolicy { public DisableBackupToNetwork() : base("Prevent backing up to a network location", "DisableBackupToNetwork") { } }
    public class DisableRestoreTab : BackupPolicy { public DisableRestoreTab() : base("Turn off restore", "DisableRestoreUI") { } }
}

namespace MediaPTweakers.ExplorerIntegration
{
    /// <summary>
    /// Like DisableScriptExec, passes 0 then 1 and uses the player preferences key, although it is
    /// grouped with the Explorer thumbnail switches.
    /// </summary>
    public class DisableMPMenuBar : RegistryDwordTweak { public DisableMPMenuBar() : base("Hide the media player menu bar", Registry.CurrentUser, Keys.PlayerPreferences, "ShowMenuBar", 0, 1) { } }
    /// <summary>
    /// Uses the four-argument form under the shared Explorer policy key in HKEY_CURRENT_USER.
    /// </summary>
    public class DisableMPThumbnails : RegistryDwordTweak { public DisableMPThumbnails() : base("Show icons instead of thumbnails", Registry.CurrentUser, Keys.ExplorerPolicies, "DisableThumbnails") { } }
    public class DisableNetworkThumbnails : RegistryDwordTweak { public DisableNetworkThumbnails() : base("Show icons instead of thumbnails on network folders", Registry.CurrentUser, Keys.ExplorerPolicies, "DisableThumbnailsOnNetworkFolders") { } }
}
