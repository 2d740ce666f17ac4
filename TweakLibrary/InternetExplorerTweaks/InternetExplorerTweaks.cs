/*
 * Declares the browser tweaks: dozens of policy switches, a few preference switches, a
 * download-folder setting and a Favorites reset. Policy switches derive from IEPolicy, which fixes
 * the hive to HKEY_CURRENT_USER and uses the four-argument RegistryDwordTweak form, so each class
 * only names a Keys path and a value name. Entries that need another base, explicit numbers or
 * strings bypass IEPolicy. DownloadDirLocation and ResortFavorites call RegistryHelper directly:
 * the first reads and writes one string value, and the second deletes a key.
 */
using Microsoft.Win32;

namespace InternetExplorerTweaks
{
    /// <summary>Key paths of the Internet Explorer settings and policies (HKEY_CURRENT_USER).</summary>
    internal static class Keys
    {
        /// <summary>
        /// Most IEPolicy entries target this key or ControlPanel. Each value name is a separate
        /// switch, so two classes given the same key and value name would overwrite each other.
        /// </summary>
        public const string Restrictions = @"Software\Policies\Microsoft\Internet Explorer\Restrictions";
        public const string ControlPanel = @"Software\Policies\Microsoft\Internet Explorer\Control Panel";
        /// <summary>
        /// Used only by DisableIESearch and DisableIEUpdates.
        /// </summary>
        public const string Infodelivery = @"Software\Policies\Microsoft\Internet Explorer\Infodelivery\Restrictions";
        /// <summary>
        /// Used only by HideAddressBar and HideToolbar.
        /// </summary>
        public const string Toolbars = @"Software\Policies\Microsoft\Internet Explorer\Toolbars\Restrictions";
        /// <summary>
        /// Used only by ProhibitTemporaryFiles.
        /// </summary>
        public const string CachePolicy = @"Software\Policies\Microsoft\Windows\CurrentVersion\Internet Settings\Cache";
        /// <summary>
        /// Used only by DownloadDirLocation, for its "Download Directory" string.
        /// </summary>
        public const string Browser = @"Software\Microsoft\Internet Explorer";
        /// <summary>
        /// Used only by DisableScriptDebuger.
        /// </summary>
        public const string Main = @"Software\Microsoft\Internet Explorer\Main";
        /// <summary>
        /// Differs from Toolbars by a single letter and sits outside the policy tree; only
        /// LockToolbar uses it.
        /// </summary>
        public const string Toolbar = @"Software\Microsoft\Internet Explorer\Toolbar";
        /// <summary>
        /// Used only by PromtIEDownload.
        /// </summary>
        public const string InternetZone = @"Software\Microsoft\Windows\CurrentVersion\Internet Settings\Zones\3";
        /// <summary>
        /// The key and the value it holds share the name BrowseNewProcess; only
        /// LaunchBrowserInNewProcess uses it.
        /// </summary>
        public const string BrowseNewProcess = @"Software\Microsoft\Windows\CurrentVersion\Explorer\BrowseNewProcess";
        /// <summary>
        /// Used only by DisableInternetConnectionWizard.
        /// </summary>
        public const string ConnectionWizard = @"Software\Microsoft\Internet Connection Wizard";
        /// <summary>
        /// Only deleted, by ResortFavorites; nothing here reads or writes values in it.
        /// </summary>
        public const string FavoritesOrder = @"Software\Microsoft\Windows\CurrentVersion\Explorer\MenuOrder\Favorites";
    }

    /// <summary>An Internet Explorer policy of HKEY_CURRENT_USER that is on when its DWORD is 1.</summary>
    public abstract class IEPolicy : RegistryDwordTweak
    {
        /// <summary>
        /// Adds no behaviour of its own. Subclasses differ only in the name, key and value name
        /// they pass, and the hive is always HKEY_CURRENT_USER.
        /// </summary>
        protected IEPolicy(string name, string key, string valueName) : base(name, Registry.CurrentUser, key, valueName) { }
    }

    public class DisableBrowserToolbarCustomizations : IEPolicy { public DisableBrowserToolbarCustomizations() : base("Disable customizing the browser toolbar buttons", Keys.Restrictions, "NoToolbarCustomize") { } }
    public class DisableChangesBrowserBar : IEPolicy { public DisableChangesBrowserBar() : base("Disable customizing the browser toolbars", Keys.Restrictions, "NoBandCustomize") { } }
    public class DisableChangingToolbarSettings : IEPolicy { public DisableChangingToolbarSettings() : base("Disable changing the toolbar settings", Keys.Restrictions, "NoToolbarOptions") { } }
    public class DisableCloseIE : IEPolicy { public DisableCloseIE() : base("Disable closing the browser", Keys.Restrictions, "NoBrowserClose") { } }
    public class DisableDownloadDirectory : IEPolicy { public DisableDownloadDirectory() : base("Disable choosing the download folder", Keys.Restrictions, "NoSelectDownloadDir") { } }
    public class DisableForwardBackward : IEPolicy { public DisableForwardBackward() : base("Disable the Back and Forward buttons", Keys.Restrictions, "NoNavButtons") { } }
    public class DisableFullScreenView : IEPolicy { public DisableFullScreenView() : base("Disable the full screen view", Keys.Restrictions, "NoTheaterMode") { } }
    public class DisableHtmlSource : IEPolicy { public DisableHtmlSource() : base("Disable viewing the page source", Keys.Restrictions, "NoViewSource") { } }
    public class DisableIESearch : IEPolicy { public DisableIESearch() : base("Disable the search box", Keys.Infodelivery, "NoSearchBox") { } }
    public class DisableIEUpdates : IEPolicy { public DisableIEUpdates() : base("Disable the check for browser updates", Keys.Infodelivery, "NoUpdateCheck") { } }
    public class DisableResetToDefault : IEPolicy { public DisableResetToDefault() : base("Disable resetting the browser settings to their defaults", Keys.ControlPanel, "DisableRIED") { } }
    /// <summary>
    /// A string tweak that passes "yes" and "no" to RegistryStringTweak and writes a value whose
    /// name contains spaces under the non-policy Main key.
    /// </summary>
    public class DisableScriptDebuger : RegistryStringTweak { public DisableScriptDebuger() : base("Disable the script debugger", Registry.CurrentUser, Keys.Main, "Disable Script Debugger", "yes", "no") { } }
    public class HideAddressBar : IEPolicy { public HideAddressBar() : base("Hide the address bar", Keys.Toolbars, "NoAddressBar") { } }
    public class HideToolbar : IEPolicy { public HideToolbar() : base("Hide the toolbar", Keys.Toolbars, "NoToolBar") { } }
    /// <summary>
    /// Uses the same "yes"/"no" pair as DisableScriptDebuger, under a key outside the browser's own
    /// tree.
    /// </summary>
    public class LaunchBrowserInNewProcess : RegistryStringTweak { public LaunchBrowserInNewProcess() : base("Launch each browser window in a new process", Registry.CurrentUser, Keys.BrowseNewProcess, "BrowseNewProcess", "yes", "no") { } }
    /// <summary>
    /// Passes 1 then 0 to RegistryDwordTweak, the reverse order of the 0, 1 pairs used by the
    /// Explorer and media player tweaks.
    /// </summary>
    public class LockToolbar : RegistryDwordTweak { public LockToolbar() : base("Lock the toolbars", Registry.CurrentUser, Keys.Toolbar, "Locked", 1, 0) { } }
    /// <summary>
    /// The value name is the digit string "2200", and the number pair is 0 then 3. It is the only
    /// pair in these tweaks that is not made of 0 and 1.
    /// </summary>
    public class PromtIEDownload : RegistryDwordTweak { public PromtIEDownload() : base("Prompt before each file download", Registry.CurrentUser, Keys.InternetZone, "2200", 0, 3) { } }

    /// <summary>
    /// All twelve menu and Help entries in this group use the Restrictions key.
    /// </summary>
    public class DisableFavorites : IEPolicy { public DisableFavorites() : base("Disable the Favorites menu", Keys.Restrictions, "NoFavorites") { } }
    public class DisableFileNew : IEPolicy { public DisableFileNew() : base("Disable File > New", Keys.Restrictions, "NoFileNew") { } }
    public class DisableIEFileOpen : IEPolicy { public DisableIEFileOpen() : base("Disable File > Open", Keys.Restrictions, "NoFileOpen") { } }
    public class DisableIERightClick : IEPolicy { public DisableIERightClick() : base("Disable the page context menu", Keys.Restrictions, "NoBrowserContextMenu") { } }
    public class DisableOpenInNewWindow : IEPolicy { public DisableOpenInNewWindow() : base("Disable opening links in a new window", Keys.Restrictions, "NoOpeninNewWnd") { } }
    public class DisableSaveAs : IEPolicy { public DisableSaveAs() : base("Disable File > Save As", Keys.Restrictions, "NoBrowserSaveAs") { } }
    public class DisableToolsIEMenu : IEPolicy { public DisableToolsIEMenu() : base("Disable Tools > Internet Options", Keys.Restrictions, "NoBrowserOptions") { } }
    public class RemoveFeedback : IEPolicy { public RemoveFeedback() : base("Remove Help > Send Feedback", Keys.Restrictions, "NoHelpItemSendFeedback") { } }
    public class RemoveMails : IEPolicy { public RemoveMails() : base("Remove the Mail and News menu", Keys.Restrictions, "NoMailMenu") { } }
    public class RemoveNetscape : IEPolicy { public RemoveNetscape() : base("Remove Help > For Netscape Users", Keys.Restrictions, "NoHelpItemNetscapeHelp") { } }
    public class RemoveTipOfTheDay : IEPolicy { public RemoveTipOfTheDay() : base("Remove Help > Tip of the Day", Keys.Restrictions, "NoHelpItemTipOfTheDay") { } }
    public class RemoveTour : IEPolicy { public RemoveTour() : base("Remove Help > Tour", Keys.Restrictions, "NoHelpItemTutorial") { } }

    /// <summary>
    /// Internet Options restrictions under ControlPanel, except DisableInternetConnectionWizard,
    /// which writes its own key.
    /// </summary>
    public class DisableAccessubilityOptions : IEPolicy { public DisableAccessubilityOptions() : base("Disable changing the accessibility options", Keys.ControlPanel, "Accessibility") { } }
    public class DisableAutoCompleteForms : IEPolicy { public DisableAutoCompleteForms() : base("Disable AutoComplete for forms", Keys.ControlPanel, "FormSuggest") { } }
    /// <summary>
    /// Uses the same four-argument form that IEPolicy wraps, but names the hive itself and writes
    /// Completed under the wizard key.
    /// </summary>
    public class DisableInternetConnectionWizard : RegistryDwordTweak { public DisableInternetConnectionWizard() : base("Disable the Internet Connection Wizard", Registry.CurrentUser, Keys.ConnectionWizard, "Completed") { } }
    public class DisableResetWebSettingsButton : IEPolicy { public DisableResetWebSettingsButton() : base("Disable the Reset Web Settings button", Keys.ControlPanel, "ResetWebSettings") { } }
    public class HideAdvancedTabIE : IEPolicy { public HideAdvancedTabIE() : base("Hide the Advanced tab of Internet Options", Keys.ControlPanel, "AdvancedTab") { } }
    public class HideConnectionsTabIE : IEPolicy { public HideConnectionsTabIE() : base("Hide the Connections tab of Internet Options", Keys.ControlPanel, "ConnectionsTab") { } }
    public class HideContentTabIE : IEPolicy { public HideContentTabIE() : base("Hide the Content tab of Internet Options", Keys.ControlPanel, "ContentTab") { } }
    public class HideGeneralTabIE : IEPolicy { public HideGeneralTabIE() : base("Hide the General tab of Internet Options", Keys.ControlPanel, "GeneralTab") { } }
    public class HidePrivacyTabIE : IEPolicy { public HidePrivacyTabIE() : base("Hide the Privacy tab of Internet Options", Keys.ControlPanel, "PrivacyTab") { } }
    public class HideProgramsTabIE : IEPolicy { public HideProgramsTabIE() : base("Hide the Programs tab of Internet Options", Keys.ControlPanel, "ProgramsTab") { } }
    public class HideSecurityTabIE : IEPolicy { public HideSecurityTabIE() : base("Hide the Security tab of Internet Options", Keys.ControlPanel, "SecurityTab") { } }

    /// <summary>
    /// ControlPanel switches, one per Internet Options page or setting. Several value names contain
    /// spaces or underscores and must be copied exactly.
    /// </summary>
    public class ProhibitAddSiteZone : IEPolicy { public ProhibitAddSiteZone() : base("Prohibit adding sites to security zones", Keys.ControlPanel, "SecAddSites") { } }
    public class ProhibitAdvancedSettings : IEPolicy { public ProhibitAdvancedSettings() : base("Prohibit changing the advanced settings", Keys.ControlPanel, "Advanced") { } }
    public class ProhibitAutomaticConfiguration : IEPolicy { public ProhibitAutomaticConfiguration() : base("Prohibit changing the automatic configuration", Keys.ControlPanel, "Autoconfig") { } }
    public class ProhibitCalendarContacts : IEPolicy { public ProhibitCalendarContacts() : base("Prohibit changing the calendar and contacts programs", Keys.ControlPanel, "CalendarContact") { } }
    public class ProhibitColor : IEPolicy { public ProhibitColor() : base("Prohibit changing the colors", Keys.ControlPanel, "Colors") { } }
    public class ProhibitConnectionSettings : IEPolicy { public ProhibitConnectionSettings() : base("Prohibit changing the connection settings", Keys.ControlPanel, "Connection Settings") { } }
    public class ProhibitConnectionWizard : IEPolicy { public ProhibitConnectionWizard() : base("Prohibit running the connection wizard", Keys.ControlPanel, "Connwiz Admin Lock") { } }
    public class ProhibitDefaultBrowserCheck : IEPolicy { public ProhibitDefaultBrowserCheck() : base("Prohibit changing the default browser check", Keys.ControlPanel, "Check_If_Default") { } }
    public class ProhibitFont : IEPolicy { public ProhibitFont() : base("Prohibit changing the fonts", Keys.ControlPanel, "Fonts") { } }
    public class ProhibitHistorySettings : IEPolicy { public ProhibitHistorySettings() : base("Prohibit changing the history settings", Keys.ControlPanel, "History") { } }
    public class ProhibitHomePageSettings : IEPolicy { public ProhibitHomePageSettings() : base("Prohibit changing the home page", Keys.ControlPanel, "HomePage") { } }
    public class ProhibitLanguages : IEPolicy { public ProhibitLanguages() : base("Prohibit changing the language settings", Keys.ControlPanel, "Languages") { } }
    public class ProhibitLinks : IEPolicy { public ProhibitLinks() : base("Prohibit changing the link colors", Keys.ControlPanel, "Links") { } }
    public class ProhibitMessaging : IEPolicy { public ProhibitMessaging() : base("Prohibit changing the messaging programs", Keys.ControlPanel, "Messaging") { } }
    /// <summary>
    /// "FormSuggest Passwords" is a value distinct from the "FormSuggest" that
    /// DisableAutoCompleteForms writes in the same key.
    /// </summary>
    public class ProhibitPasswordSaveDialog : IEPolicy { public ProhibitPasswordSaveDialog() : base("Prohibit changing the prompt to save passwords", Keys.ControlPanel, "FormSuggest Passwords") { } }
    public class ProhibitPersonalCertificate : IEPolicy { public ProhibitPersonalCertificate() : base("Prohibit changing the personal certificates", Keys.ControlPanel, "CertifPers") { } }
    public class ProhibitPrivacySettings : IEPolicy { public ProhibitPrivacySettings() : base("Prohibit changing the privacy settings", Keys.ControlPanel, "Privacy Settings") { } }
    public class ProhibitProfiles : IEPolicy { public ProhibitProfiles() : base("Prohibit changing the profile assistant", Keys.ControlPanel, "Profiles") { } }
    public class ProhibitProxySettings : IEPolicy { public ProhibitProxySettings() : base("Prohibit changing the proxy settings", Keys.ControlPanel, "Proxy") { } }
    public class ProhibitPublisherCertificate : IEPolicy { public ProhibitPublisherCertificate() : base("Prohibit changing the publisher certificates", Keys.ControlPanel, "CertifPub") { } }
    public class ProhibitRating : IEPolicy { public ProhibitRating() : base("Prohibit changing the content ratings", Keys.ControlPanel, "Ratings") { } }
    public class ProhibitSecurityCertificates : IEPolicy { public ProhibitSecurityCertificates() : base("Prohibit changing the certificates", Keys.ControlPanel, "Certificates") { } }
    public class ProhibitSiteCertificate : IEPolicy { public ProhibitSiteCertificate() : base("Prohibit changing the site certificates", Keys.ControlPanel, "CertifSite") { } }
    /// <summary>
    /// Its value name Cache matches the last segment of Keys.CachePolicy, but it writes into
    /// ControlPanel; ProhibitTemporaryFiles is the one entry that uses CachePolicy.
    /// </summary>
    public class ProhibitTempFilesIE : IEPolicy { public ProhibitTempFilesIE() : base("Prohibit changing the temporary Internet files settings", Keys.ControlPanel, "Cache") { } }
    /// <summary>
    /// Passes a single extra 0 after the value name, unlike the two-number entries, and goes
    /// straight to RegistryDwordTweak under the Cache policy key.
    /// </summary>
    public class ProhibitTemporaryFiles : RegistryDwordTweak { public ProhibitTemporaryFiles() : base("Empty the temporary Internet files when the browser closes", Registry.CurrentUser, Keys.CachePolicy, "Persistent", 0) { } }

    /// <summary>The folder the browser saves downloads to.</summary>
    public class DownloadDirLocation : Interfaces.IFolderTweaker
    {
        public string Name
        {
            get { return "Download folder"; }
        }

        public string Description
        {
            get { return string.Empty; }
        }

        public string Value
        {
            // Reads "Download Directory" under the Browser key, passing string.Empty as the
            // helper's fallback, and casts the result to string.
            get { return (string)RegistryHelper.GetValue(Registry.CurrentUser, Keys.Browser, "Download Directory", string.Empty); }
            // Writes whatever string it is given as REG_SZ, with no check that the folder exists.
            // Because the kind is REG_SZ rather than REG_EXPAND_SZ, text such as %USERPROFILE% is
            // stored as typed.
            set { RegistryHelper.SetValue(Registry.CurrentUser, Keys.Browser, "Download Directory", value, RegistryValueKind.String); }
        }
    }

    /// <summary>Drops the saved order of the Favorites menu, so the browser sorts it by name again.</summary>
    public class ResortFavorites : Interfaces.IProgramsLauncher
    {
        public string Name
        {
            get { return "Sort the Favorites menu by name"; }
        }

        public string Description
        {
            get { return string.Empty; }
        }

        public void Launch()
        {
            // There is no confirmation and no undo, so the stored menu order is gone once the key
            // is deleted.
            RegistryHelper.DeleteKey(Registry.CurrentUser, Keys.FavoritesOrder);
        }
    }
}
