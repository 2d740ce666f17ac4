/*
 * Defines Control Panel tweaks as thin subclasses that differ only in a display name and a
 * registry value or item name. HiddenCplItem reads and writes through RegistryHelper itself,
 * pairing the DisallowCpl switch with a list of items. The other four bases fix a key under
 * HKEY_CURRENT_USER and hand the rest to RegistryDwordTweak. TweakControlFactory disables the
 * subclasses marked VistaOnly on other systems.
 */
using Microsoft.Win32;

namespace ControlPanelTweaks
{
    /// <summary>Key paths of the Control Panel policies (all of HKEY_CURRENT_USER).</summary>
    internal static class Keys
    {
        /// <summary>
        /// Paths are relative; each caller passes Registry.CurrentUser as the hive.
        /// </summary>
        public const string ExplorerPolicies = @"Software\Microsoft\Windows\CurrentVersion\Policies\Explorer";
        /// <summary>
        /// A subkey with the same name as the DisallowCpl switch value in ExplorerPolicies: the
        /// switch turns the policy on, and this key lists the items.
        /// </summary>
        public const string DisallowCpl = ExplorerPolicies + @"\DisallowCpl";
        public const string SystemPolicies = @"Software\Microsoft\Windows\CurrentVersion\Policies\System";
        public const string Uninstall = @"Software\Microsoft\Windows\CurrentVersion\Policies\Uninstall";
        /// <summary>
        /// Same path as DesktopTweaks.Keys.Dwm; each namespace keeps its own internal Keys class.
        /// </summary>
        public const string Dwm = @"Software\Policies\Microsoft\Windows\DWM";
        public const string PerformancePanel = @"Software\Policies\Microsoft\Windows\Performance Control Panel";
        public const string International = @"Software\Policies\Microsoft\Control Panel\International";
    }

    /// <summary>
    /// Hides one Control Panel item through the "Hide specified Control Panel items" policy: True turns
    /// DisallowCpl on and lists the item (its module name) under the DisallowCpl key; False takes it off the list.
    /// </summary>
    public abstract class HiddenCplItem : Interfaces.IBooleanTweaker
    {
        /// <summary>
        /// Used both as the value name and as its string data under DisallowCpl. An item can
        /// therefore be listed only once, and writing it again overwrites the same value.
        /// </summary>
        private readonly string item;

        /// <summary>
        /// name is only the caption and item is what the registry sees, so two subclasses with the
        /// same item would show the same state.
        /// </summary>
        protected HiddenCplItem(string name, string item)
        {
            Name = name;
            this.item = item;
        }

        public string Name { get; }

        public string Description
        {
            // Always empty, so these items give no tool tip text.
            get { return string.Empty; }
        }

        public bool Value
        {
            get
            {
                // True only when both hold: the switch reads as the integer 1, and the item's
                // value reads back equal to the item string. While the switch is off, listed items
                // still read as false.
                return Equals(RegistryHelper.GetValue(Registry.CurrentUser, Keys.ExplorerPolicies, "DisallowCpl", 0), 1)
                    && Equals(RegistryHelper.GetValue(Registry.CurrentUser, Keys.DisallowCpl, item, null), item);
            }
            set
            {
                // Turning an item off removes only its own listing. Every HiddenCplItem subclass
                // shares the DisallowCpl switch, so clearing it here would unhide the other listed
                // items too. The switch stays at 1 even when the list is empty.
                if (!value)
                {
                    RegistryHelper.DeleteValue(Registry.CurrentUser, Keys.DisallowCpl, item);
                    return;
                }
                // The switch is written before the listing, and setting True twice writes the same
                // two values again.
                RegistryHelper.SetValue(Registry.CurrentUser, Keys.ExplorerPolicies, "DisallowCpl", 1, RegistryValueKind.DWord);
                RegistryHelper.SetValue(Registry.CurrentUser, Keys.DisallowCpl, item, item, RegistryValueKind.String);
            }
        }
    }

    /// <summary>An Add or Remove Programs policy that is on when its DWORD is 1.</summary>
    public abstract class UninstallPolicy : RegistryDwordTweak
    {
        /// <summary>
        /// Fixes the hive and key, so the subclass supplies only the display name and the value
        /// name under Policies\Uninstall.
        /// </summary>
        protected UninstallPolicy(string name, string valueName) : base(name, Registry.CurrentUser, Keys.Uninstall, valueName) { }
    }

    /// <summary>A display policy of Policies\System that is on when its DWORD is 1.</summary>
    public abstract class SystemPolicy : RegistryDwordTweak
    {
        protected SystemPolicy(string name, string valueName) : base(name, Registry.CurrentUser, Keys.SystemPolicies, valueName) { }
    }

    /// <summary>A section of the Performance Information and Tools panel: shown at 1, turned off at 0.</summary>
    public abstract class PerformanceSection : RegistryDwordTweak
    {
        /// <summary>
        /// Unlike the other three bases, passes an explicit pair 1, 0 to RegistryDwordTweak, which
        /// matches the summary: shown at 1, off at 0.
        /// </summary>
        protected PerformanceSection(string name, string valueName) : base(name, Registry.CurrentUser, Keys.PerformancePanel, valueName, 1, 0) { }
    }

    /// <summary>A Regional and Language Options policy that hides a part of the panel when its DWORD is 1.</summary>
    public abstract class RegionPolicy : RegistryDwordTweak
    {
        protected RegionPolicy(string name, string valueName) : base(name, Registry.CurrentUser, Keys.International, valueName) { }
    }

    /// <summary>
    /// Each subclass passes the item string that is written under DisallowCpl. Most are .cpl file
    /// names, a few have other forms, and each is used exactly as given.
    /// </summary>
    public class HideAddHardware : HiddenCplItem { public HideAddHardware() : base("Hide 'Add Hardware' in Control Panel", "hdwwiz.cpl") { } }
    public class HideAddRemovePrograms : HiddenCplItem { public HideAddRemovePrograms() : base("Hide 'Add or Remove Programs' in Control Panel", "appwiz.cpl") { } }
    public class HideDesktop : HiddenCplItem { public HideDesktop() : base("Hide desktop 'Personalization' in Control Panel", "@themecpl.dll,-1") { } }
    public class HideDisplay : HiddenCplItem { public HideDisplay() : base("Hide 'Display' in Control Panel", "desk.cpl") { } }
    public class HideGameControlers : HiddenCplItem { public HideGameControlers() : base("Hide 'Game Controllers' in Control Panel", "joy.cpl") { } }
    public class HideInrenet : HiddenCplItem { public HideInrenet() : base("Hide 'Internet Options' in Control Panel", "inetcpl.cpl") { } }
    public class HideISCSIIndicator : HiddenCplItem { public HideISCSIIndicator() : base("Hide 'iSCSI Initiator' in Control Panel", "iscsicpl.cpl") { } }
    public class HideMouseAndKeyboards : HiddenCplItem { public HideMouseAndKeyboards() : base("Hide 'Mouse' and 'Keyboard' in Control Panel", "main.cpl") { } }
    public class HideNetworkConnections : HiddenCplItem { public HideNetworkConnections() : base("Hide 'Network Connections' in Control Panel", "ncpa.cpl") { } }
    public class HideODBC : HiddenCplItem { public HideODBC() : base("Hide 'ODBC Data Sources' in Control Panel", "odbccp32.cpl") { } }
    public class HidePeopleNearMe : HiddenCplItem { public HidePeopleNearMe() : base("Hide 'People Near Me' in Control Panel", "collab.cpl") { } }
    public class HidePowerManagement : HiddenCplItem { public HidePowerManagement() : base("Hide 'Power Options' in Control Panel", "powercfg.cpl") { } }
    public class HideRegionalAndLanguageOptions : HiddenCplItem { public HideRegionalAndLanguageOptions() : base("Hide 'Regional and Language Options' in Control Panel", "intl.cpl") { } }
    public class HideSecurityCenter : HiddenCplItem { public HideSecurityCenter() : base("Hide 'Security Center' in Control Panel", "wscui.cpl") { } }
    public class HideSoundAndAudio : HiddenCplItem { public HideSoundAndAudio() : base("Hide 'Sounds and Audio Devices' in Control Panel", "mmsys.cpl") { } }
    public class HideSystemProperties : HiddenCplItem { public HideSystemProperties() : base("Hide 'System' in Control Panel", "sysdm.cpl") { } }
    public class HideTabletPC : HiddenCplItem { public HideTabletPC() : base("Hide 'Tablet PC Settings' in Control Panel", "tabletpc.cpl") { } }
    public class HideTelephony : HiddenCplItem { public HideTelephony() : base("Hide 'Phone and Modem Options' in Control Panel", "telephon.cpl") { } }
    public class HideTimeAndDate : HiddenCplItem { public HideTimeAndDate() : base("Hide 'Date and Time' in Control Panel", "timedate.cpl") { } }
    /// <summary>
    /// Not a .cpl file name, but HiddenCplItem writes it the same way as the others.
    /// </summary>
    public class HideWindowsEventsReporting : HiddenCplItem { public HideWindowsEventsReporting() : base("Hide 'Problem Reports and Solutions' in Control Panel", "Microsoft.ProblemReportsAndSolutions") { } }
    public class HideWindowsFirewall : HiddenCplItem { public HideWindowsFirewall() : base("Hide 'Windows Firewall' in Control Panel", "firewall.cpl") { } }
    public class HideWirelessLink : HiddenCplItem { public HideWirelessLink() : base("Hide 'Wireless Link' in Control Panel", "irprops.cpl") { } }

    /// <summary>
    /// Each UninstallPolicy subclass owns one value name under Keys.Uninstall, so in the registry
    /// these tweaks are independent of each other.
    /// </summary>
    public class DisableAddRemovePrograms : UninstallPolicy { public DisableAddRemovePrograms() : base("Disable 'Add or Remove Programs'", "NoAddRemovePrograms") { } }
    public class DisableAddPrograms : UninstallPolicy { public DisableAddPrograms() : base("Hide the 'Add New Programs' page", "NoAddPage") { } }
    public class DisableChangeRemovePrograms : UninstallPolicy { public DisableChangeRemovePrograms() : base("Hide the 'Change or Remove Programs' page", "NoRemovePage") { } }
    /// <summary>
    /// VistaOnly is looked up on the concrete class with inheritance off. Each Vista-only tweak
    /// therefore carries the attribute itself, not through its base.
    /// </summary>
    [Interfaces.VistaOnly]
    public class DisableSupportInformation : UninstallPolicy { public DisableSupportInformation() : base("Remove the programs' support information", "NoSupportInfo") { } }
    public class DisableWindowsComponentsWizard : UninstallPolicy { public DisableWindowsComponentsWizard() : base("Hide the 'Add/Remove Windows Components' page", "NoWindowsSetupPage") { } }
    public class HideAddProgramsFromCDROM : UninstallPolicy { public HideAddProgramsFromCDROM() : base("Hide 'Add a program from CD-ROM or floppy disk'", "NoAddFromCDorFloppy") { } }
    public class HideAddProgramsFromMicrosoft : UninstallPolicy { public HideAddProgramsFromMicrosoft() : base("Hide 'Add programs from the Internet'", "NoAddFromInternet") { } }
    public class HideAddProgramsFromNetwork : UninstallPolicy { public HideAddProgramsFromNetwork() : base("Hide 'Add programs from your network'", "NoAddFromNetwork") { } }

    /// <summary>
    /// DenyAccessToDisplay and the SystemPolicy subclasses below each write their own value name
    /// into Policies\System.
    /// </summary>
    [Interfaces.VistaOnly]
    public class DenyAccessToDisplay : SystemPolicy { public DenyAccessToDisplay() : base("Prohibit access to the Display settings", "NoDispCPL") { } }
    /// <summary>
    /// Derives from RegistryDwordTweak directly because its value lives under Keys.Dwm, which none
    /// of the helper bases covers.
    /// </summary>
    [Interfaces.VistaOnly]
    public class DisableAnimationSettings : RegistryDwordTweak { public DisableAnimationSettings() : base("Do not allow window animations", Registry.CurrentUser, Keys.Dwm, "DisallowAnimations") { } }
    [Interfaces.VistaOnly]
    public class DisableColourScheme : SystemPolicy { public DisableColourScheme() : base("Prevent changing the color scheme", "NoColorChoice") { } }
    [Interfaces.VistaOnly]
    public class DisableFontSize : SystemPolicy { public DisableFontSize() : base("Prevent changing the font size", "NoSizeChoice") { } }
    [Interfaces.VistaOnly]
    public class HideDisplayAppearance : SystemPolicy { public HideDisplayAppearance() : base("Hide the Appearance tab of Display", "NoDispAppearancePage") { } }
    [Interfaces.VistaOnly]
    public class HideDisplayBackGround : SystemPolicy { public HideDisplayBackGround() : base("Hide the Desktop background tab of Display", "NoDispBackgroundPage") { } }
    [Interfaces.VistaOnly]
    public class HideDisplayDisplaySettings : SystemPolicy { public HideDisplayDisplaySettings() : base("Hide the Settings tab of Display", "NoDispSettingsPage") { } }
    [Interfaces.VistaOnly]
    public class HideDisplayScreenSaver : SystemPolicy { public HideDisplayScreenSaver() : base("Hide the Screen Saver tab of Display", "NoDispScrSavPage") { } }
    /// <summary>
    /// Also derives directly, because NoThemesTab sits in Policies\Explorer, not in the
    /// Policies\System key that SystemPolicy fixes.
    /// </summary>
    [Interfaces.VistaOnly]
    public class HideDisplayThemes : RegistryDwordTweak { public HideDisplayThemes() : base("Hide the Themes tab of Display", Registry.CurrentUser, Keys.ExplorerPolicies, "NoThemesTab") { } }

    /// <summary>
    /// The three PerformanceSection tweaks share Keys.PerformancePanel and the 1, 0 pair; only the
    /// value name differs.
    /// </summary>
    [Interfaces.VistaOnly]
    public class VistaTurnOnOEM : PerformanceSection { public VistaTurnOnOEM() : base("Show the OEM and software publisher section of Performance Information", "UpsellEnabled") { } }
    [Interfaces.VistaOnly]
    public class VistaTurnOnPerfomanceCenter : PerformanceSection { public VistaTurnOnPerfomanceCenter() : base("Show the Performance Information and Tools core section", "PerfCplEnabled") { } }
    [Interfaces.VistaOnly]
    public class VistaTurnOnPerfomanceProblems : PerformanceSection { public VistaTurnOnPerfomanceProblems() : base("Show the solutions to performance problems section", "SolutionsEnabled") { } }

    /// <summary>
    /// The four RegionPolicy subclasses differ only in their value name under Keys.International.
    /// </summary>
    [Interfaces.VistaOnly]
    public class HideAdministrative : RegionPolicy { public HideAdministrative() : base("Hide the administrative options of Regional and Language Options", "HideAdminOptions") { } }
    [Interfaces.VistaOnly]
    public class HideGeographicLocation : RegionPolicy { public HideGeographicLocation() : base("Hide the geographic location option", "HideGeoId") { } }
    [Interfaces.VistaOnly]
    public class HideSelectLanguage : RegionPolicy { public HideSelectLanguage() : base("Hide the select language group options", "HideLanguageSelection") { } }
    [Interfaces.VistaOnly]
    public class HideUserLocale : RegionPolicy { public HideUserLocale() : base("Hide user locale selection and customization", "HideLocaleSelectAndCustomize") { } }
}
