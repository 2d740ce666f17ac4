/*
 * Builds the fixed catalog of navigation pages: five PageGroups of ScanPages. Each ScanPage is
 * given one of the private Build methods as a method group, so BuildPages itself never calls them.
 * Each Build method returns a GroupListControl of StyledPanels, either a single scan panel or
 * TweakSections filled with controls made by TweakControlFactory.CreateTweaker from new tweak
 * objects. BuildPages reports progress to the StatusForm as each group is made. The order of the
 * returned array matters: MainWindow takes its start page from the first group and expands that
 * group.
 */
using System;
using System.Drawing;
using System.Windows.Forms;

/// <summary>
/// Holds no state, so each call to BuildPages creates new groups and pages.
/// </summary>
internal static class PageCatalog
{
	/// <summary>
	/// The form must not be null, since progress and status are written to it before anything else.
	/// Progress goes 10 before the first group, then 30, 50, 70, 95 and 100 as each group is
	/// finished; the status is reset at each step except the last.
	/// </summary>
	public static PageGroup[] BuildPages(StatusForm form)
	{
		form.Progress = 10;
		form.Status = "";

		// Only the first four pages here are given a panel Type; MainWindow.OpenItemByType matches
		// pages by comparing GetPageType() with a requested Type. This group also supplies the
		// start page: MainWindow.FindFirstPage takes the first page here that does not require
		// admin rights.
		PageGroup first_group = new PageGroup("", "", new ScanPage[]{
			new ScanPage(BuildRegistryScanPage, typeof(RegistryScanPanel), "", ""),
			new ScanPage(BuildAutorunsScanPage, typeof(AutorunsScanPanel), "", "", false),
			new ScanPage(BuildInternetExplorerScanPage, typeof(InternetExplorerScanPanel), "", "", true),
			new ScanPage(BuildFileAssociationScanPage, typeof(FileAssociationScanPanel), "", "", true),
			new ScanPage(BuildGeneralTweaksPage, "", "", true)
		});
		// Set after the first group, all five of its page objects, has been constructed.
		form.Progress = 30;
		form.Status = "";

		// A single page whose builder gathers launcher sets rather than tweak objects.
		PageGroup second_group = new PageGroup("", "", new ScanPage[]{
			new ScanPage(BuildLaunchersPage, "", "")
		});
		form.Progress = 50;
		form.Status = "";

		// Two pages, each created with the trailing true argument used by most pages in this
		// catalog.
		PageGroup third_group = new PageGroup("", "", new ScanPage[]{
			new ScanPage(BuildVistaTweaksPage, "", "", true),
			new ScanPage(BuildControlPanelPage, "", "", true)
		});
		form.Progress = 70;
		form.Status = "";
		// Called only at this one step, between the third and fourth groups.
		SystemHelper.ProcessEvents();

		// Two pages, both with the trailing true argument.
		PageGroup fourth_group = new PageGroup("", "", new ScanPage[]{
			new ScanPage(BuildVistaUserTweakPage, "", "", true),
			new ScanPage(BuildSecurityPage, "", "", true)
		});
		form.Progress = 95;
		form.Status = "";

		// The largest group, mixing pages with and without the trailing true argument.
		PageGroup fifth_group = new PageGroup("", "", new ScanPage[]{
			new ScanPage(BuildStartMenuPage, "", "", true),
			new ScanPage(BuildDesktopPage, "", ""),
			new ScanPage(BuildMediaPlayerPage, "", ""),
			new ScanPage(BuildErrorReportingPage, "", "", true),
			new ScanPage(BuildInternetExplorerPage, "", "", true)
		});
		// Set once every group exists; no status is written at this last step.
		form.Progress = 100;

		// The array order is the side panel's order; index 0 is what MainWindow.LoadGroups and
		// InitializeGroups read.
		return new PageGroup[]{ first_group, second_group, third_group, fourth_group, fifth_group };
	}

	/// <summary>
	/// Uses the two-argument GroupListControl overload, unlike the other scan builders, which pass
	/// a flag before the panel array.
	/// </summary>
	private static GroupListControl BuildRegistryScanPage()
	{
		// The page holds one panel, whose type matches the typeof given for this page in
		// BuildPages.
		return new GroupListControl("", new StyledPanel[]{
			new RegistryScanPanel()
		});
	}

	private static GroupListControl BuildAutorunsScanPage()
	{
		// Passes true as the flag, like the file association scan page.
		return new GroupListControl("", true, new StyledPanel[]{ new AutorunsScanPanel() });
	}

	private static GroupListControl BuildInternetExplorerScanPage()
	{
		// The only builder in this catalog that passes false as the GroupListControl flag.
		return new GroupListControl("", false, new StyledPanel[]{ new InternetExplorerScanPanel() });
	}

	private static GroupListControl BuildFileAssociationScanPage()
	{
		// Passes true as the flag, with a single scan panel of the type registered for this page.
		return new GroupListControl("", true, new StyledPanel[]{ new FileAssociationScanPanel() });
	}

	/// <summary>
	/// Nine TweakSections built in one call; every tweak object is created inside the call, so each
	/// run of this builder yields new, independent controls.
	/// </summary>
	private static GroupListControl BuildGeneralTweaksPage()
	{
		// Controls appear in each section in array order, and sections in the order listed; moving
		// a tweaker changes only where it is shown.
		return new GroupListControl("", true, new StyledPanel[]{
			new TweakSection("", new Control[]{
				TweakControlFactory.CreateTweaker( new MailTweakers.AccountChanes()),
				TweakControlFactory.CreateTweaker( new MailTweakers.HttpInWindowsMail()),
				TweakControlFactory.CreateTweaker( new MailTweakers.OutlookInTray()),
				TweakControlFactory.CreateTweaker( new MailTweakers.OutlookTodayPageEnabled()),
				TweakControlFactory.CreateTweaker( new MailTweakers.WinMailBlockExeAtach()),
				TweakControlFactory.CreateTweaker( new MailTweakers.WinMailSplashScreen()),
				TweakControlFactory.CreateTweaker( new SecurityTweaks.AllowAllUpdateFeatures())
			}),
			new TweakSection("", new Control[]{
				TweakControlFactory.CreateTweaker( new SecurityTweaks.AutomaticUpdate()),
				TweakControlFactory.CreateTweaker( new SecurityTweaks.DisableRegistryTools()),
				TweakControlFactory.CreateTweaker( new SecurityTweaks.DisableSystemRestore()),
				TweakControlFactory.CreateTweaker( new SecurityTweaks.DisableUpdateDeviceDriver()),
				TweakControlFactory.CreateTweaker( new SecurityTweaks.DisableWindowsHotkeys()),
				TweakControlFactory.CreateTweaker( new SecurityTweaks.FireWallEnabled()),
				TweakControlFactory.CreateTweaker( new SecurityTweaks.FireWallExceptionsDisabled())
			}),
			new TweakSection("", new Control[]{
				TweakControlFactory.CreateTweaker( new SecurityTweaks.FireWallNotificationsEnabled()),
				TweakControlFactory.CreateTweaker( new SecurityTweaks.IEAskToSavePasswords()),
				TweakControlFactory.CreateTweaker( new SecurityTweaks.IEEnableAutoComplete()),
				TweakControlFactory.CreateTweaker( new SecurityTweaks.IEEnablePopupBlocker())
			}),
			new TweakSection("", new Control[]{
				TweakControlFactory.CreateTweaker( new SecurityTweaks.IESugestFormItems()),
				TweakControlFactory.CreateTweaker( new SecurityTweaks.IESugestFormPassword()),
				TweakControlFactory.CreateTweaker( new SecurityTweaks.InstallUpdatesOnShutdown()),
				TweakControlFactory.CreateTweaker( new ClassesRootAssociationTweak()),
				TweakControlFactory.CreateTweaker( new ClassesRootTweaker()),
				TweakControlFactory.CreateTweaker( new CurrentUserBoolTweaker()),
				TweakControlFactory.CreateTweaker( new NoRecentDocsMenuTweak()),
				TweakControlFactory.CreateTweaker( new ClassicFoldersTweak()),
				TweakControlFactory.CreateTweaker( new TaskbarNoThumbnailTweak()),
				TweakControlFactory.CreateTweaker( new RestoreOnLogonTweak())
			}),
			new TweakSection("", new Control[]{
				TweakControlFactory.CreateTweaker( new CurrentUserDwordTweaker()),
				TweakControlFactory.CreateTweaker( new CurrentUserRegistryToggle()),
				TweakControlFactory.CreateTweaker( new CurrentUserToggleTweaker()),
				TweakControlFactory.CreateTweaker( new DualHiveFlagTweak())
			}),
			new TweakSection("", new Control[]{
				TweakControlFactory.CreateTweaker( new ShowInfoTipTweak()),
				TweakControlFactory.CreateTweaker( new FileExtensionsTweak()),
				TweakControlFactory.CreateTweaker( new MenuShowDelayFlagTweak()),
				TweakControlFactory.CreateTweaker( new IT_AeroTheme()),
				TweakControlFactory.CreateTweaker( new IT_Alttab()),
				TweakControlFactory.CreateTweaker( new IT_ServiceStart()),
				TweakControlFactory.CreateTweaker( new IT_Shutdown()),
				TweakControlFactory.CreateTweaker( new IT_Thumbnails()),
				TweakControlFactory.CreateTweaker( new IT_ZipFolder()),
				TweakControlFactory.CreateTweaker( new IT_TrayTooltips())
			}),
			new TweakSection("", new Control[]{
				TweakControlFactory.CreateTweaker( new LocalMachineDwordInvertToggle()),
				TweakControlFactory.CreateTweaker( new LocalMachineDwordToggle()),
				TweakControlFactory.CreateTweaker( new LocalMachineDwordTweak())
			}),
			new TweakSection("", new Control[]{
				TweakControlFactory.CreateTweaker( new LocalMachineDwordTweaker()),
				TweakControlFactory.CreateTweaker( new LocalMachineFlagTweak()),
				TweakControlFactory.CreateTweaker( new LocalMachineKeyToggle()),
				TweakControlFactory.CreateTweaker( new LocalMachineToggleTweaker()),
				TweakControlFactory.CreateTweaker( new LocalMachineValueTweaker()),
				TweakControlFactory.CreateTweaker( new RegistryFlagTweak()),
				TweakControlFactory.CreateTweaker( new RegistryInverseTweak()),
				TweakControlFactory.CreateTweaker( new RegistryKeyRemovalTweak()),
				TweakControlFactory.CreateTweaker( new ExtendedContextMenuTweak())
			}),
			new TweakSection("", new Control[]{
				TweakControlFactory.CreateTweaker( new ShowSuperHiddenTweak()),
				TweakControlFactory.CreateTweaker( new DriverSigningTweak()),
				TweakControlFactory.CreateTweaker( new UserDwordTweaker()),
				TweakControlFactory.CreateTweaker( new StartMenuTweaks.StartMenuSpeed()),
				TweakControlFactory.CreateTweaker( new CurrentUserIntervalSetting()),
				TweakControlFactory.CreateTweaker( new IT_Mkbuttonsize()),
				TweakControlFactory.CreateTweaker( new IT_wdboost()),
				TweakControlFactory.CreateTweaker( new LocalMachineIntervalSetting()),
				TweakControlFactory.CreateTweaker( new MailTweakers.OutlookTodayPageLocation())
			})
		});
	}

	/// <summary>
	/// Four sections, each built from an icon and one control made by CreateTweaker from a
	/// LauncherSets collection, rather than from an array of controls.
	/// </summary>
	private static GroupListControl BuildLaunchersPage()
	{
		// Uses the two-argument GroupListControl overload, without the flag.
		return new GroupListControl("", new StyledPanel[]{
			new TweakSection("", ResourceImages.LoadIcon(""), TweakControlFactory.CreateTweaker(LauncherSets.GetSystemTools())),
			new TweakSection("", ResourceImages.LoadIcon(""), TweakControlFactory.CreateTweaker(LauncherSets.GetRecentCleaners())),
			new TweakSection("", ResourceImages.LoadIcon(""), TweakControlFactory.CreateTweaker(LauncherSets.GetSecurityLaunchers())),
			new TweakSection("", ResourceImages.LoadIcon(""), TweakControlFactory.CreateTweaker(LauncherSets.GetProgramLaunchers()))
		});
	}

	/// <summary>
	/// One section whose third argument, Platform.IsVista(), is evaluated when the builder runs, so
	/// its value is fixed for the controls made in that call.
	/// </summary>
	private static GroupListControl BuildVistaTweaksPage()
	{
		// ProductSettings.UiHost goes into the array as it is, between factory-made controls,
		// without passing through TweakControlFactory.CreateTweaker.
		return new GroupListControl("", true, new StyledPanel[]{
			new TweakSection("", ResourceImages.LoadIcon(""), Platform.IsVista(), new Control[]{
				TweakControlFactory.CreateTweaker( new HideLastUserTweak()),
				TweakControlFactory.CreateTweaker( new MachineFlagTweak()),
				TweakControlFactory.CreateTweaker( new StringMatchTweaker()),
				ProductSettings.UiHost,
				TweakControlFactory.CreateTweaker( new MultiChoiceTweaker()),
				TweakControlFactory.CreateTweaker( new RegistryChoiceTweak())
			})
		});
	}

	/// <summary>
	/// Five sections; the last three take Platform.IsVista() || Platform.IsVistaOrLonger() as their
	/// third argument, and inside the second section one tweaker gets the same condition through
	/// the three-argument CreateTweaker overload with false.
	/// </summary>
	private static GroupListControl BuildControlPanelPage()
	{
		// Each platform condition is evaluated once, when this builder runs, and is not checked
		// again afterwards.
		return new GroupListControl("", true, new StyledPanel[]{
					new TweakSection("Control Panel", ResourceImages.LoadIcon("controlpanel"), new Control[]{
						TweakControlFactory.CreateTweaker( new ControlPanelTweaks.HideAddHardware()),
						TweakControlFactory.CreateTweaker( new ControlPanelTweaks.HideAddRemovePrograms()),
						TweakControlFactory.CreateTweaker( new ControlPanelTweaks.HideDesktop()),
						TweakControlFactory.CreateTweaker( new ControlPanelTweaks.HideDisplay()),
						TweakControlFactory.CreateTweaker( new ControlPanelTweaks.HideGameControlers ()),
						TweakControlFactory.CreateTweaker( new ControlPanelTweaks.HideInrenet()),
						TweakControlFactory.CreateTweaker( new ControlPanelTweaks.HideISCSIIndicator()),
						TweakControlFactory.CreateTweaker( new ControlPanelTweaks.HideMouseAndKeyboards()),
						TweakControlFactory.CreateTweaker( new ControlPanelTweaks.HideNetworkConnections()),
						TweakControlFactory.CreateTweaker( new ControlPanelTweaks.HideODBC()),
						TweakControlFactory.CreateTweaker( new ControlPanelTweaks.HidePeopleNearMe()),
						TweakControlFactory.CreateTweaker( new ControlPanelTweaks.HidePowerManagement()),
						TweakControlFactory.CreateTweaker( new ControlPanelTweaks.HideRegionalAndLanguageOptions()),
						TweakControlFactory.CreateTweaker( new ControlPanelTweaks.HideSecurityCenter()),
						TweakControlFactory.CreateTweaker( new ControlPanelTweaks.HideSoundAndAudio()),
						TweakControlFactory.CreateTweaker( new ControlPanelTweaks.HideSystemProperties()),
						TweakControlFactory.CreateTweaker( new ControlPanelTweaks.HideTabletPC()),
						TweakControlFactory.CreateTweaker( new ControlPanelTweaks.HideTelephony()),
						TweakControlFactory.CreateTweaker( new ControlPanelTweaks.HideTimeAndDate()),
						TweakControlFactory.CreateTweaker( new ControlPanelTweaks.HideWindowsEventsReporting()),
						TweakControlFactory.CreateTweaker( new ControlPanelTweaks.HideWindowsFirewall()),
						TweakControlFactory.CreateTweaker( new ControlPanelTweaks.HideWirelessLink( ))
						}),

					new TweakSection( "Control Panel: Disable",   ResourceImages.LoadIcon("controlpanel"), new Control[]{
						TweakControlFactory.CreateTweaker( new ControlPanelTweaks.DisableAddRemovePrograms()),
						TweakControlFactory.CreateTweaker( new ControlPanelTweaks.DisableAddPrograms ()),
						TweakControlFactory.CreateTweaker( new ControlPanelTweaks.DisableChangeRemovePrograms()),
						TweakControlFactory.CreateTweaker(  new ControlPanelTweaks.DisableSupportInformation() , false , Platform.IsVista() || Platform.IsVistaOrLonger()),
						TweakControlFactory.CreateTweaker( new ControlPanelTweaks.DisableWindowsComponentsWizard()),
						TweakControlFactory.CreateTweaker( new ControlPanelTweaks.HideAddProgramsFromCDROM()),
						TweakControlFactory.CreateTweaker( new ControlPanelTweaks.HideAddProgramsFromMicrosoft()),
						TweakControlFactory.CreateTweaker( new ControlPanelTweaks.HideAddProgramsFromNetwork())}),

					new TweakSection("Control Panel: Active Desktop", ResourceImages.LoadIcon("color"), Platform.IsVista() || Platform.IsVistaOrLonger(), new Control[]{
						TweakControlFactory.CreateTweaker(new ControlPanelTweaks.DenyAccessToDisplay()),
						TweakControlFactory.CreateTweaker( new ControlPanelTweaks.DisableAnimationSettings()),
						TweakControlFactory.CreateTweaker( new ControlPanelTweaks.DisableColourScheme()),
						TweakControlFactory.CreateTweaker( new ControlPanelTweaks.DisableFontSize()),
						TweakControlFactory.CreateTweaker( new ControlPanelTweaks.HideDisplayAppearance()),
						TweakControlFactory.CreateTweaker( new ControlPanelTweaks.HideDisplayBackGround()),
						TweakControlFactory.CreateTweaker( new ControlPanelTweaks.HideDisplayDisplaySettings()),
						TweakControlFactory.CreateTweaker( new ControlPanelTweaks.HideDisplayScreenSaver()),
						TweakControlFactory.CreateTweaker(  new ControlPanelTweaks.HideDisplayThemes())
						}),

					new TweakSection("Control Panel: Vista Additional Features", ResourceImages.LoadIcon("scheduled"), Platform.IsVista() || Platform.IsVistaOrLonger(), new Control[]{
						TweakControlFactory.CreateTweaker(new ControlPanelTweaks.VistaTurnOnOEM()),
						TweakControlFactory.CreateTweaker( new ControlPanelTweaks.VistaTurnOnPerfomanceCenter()),
						TweakControlFactory.CreateTweaker( new ControlPanelTweaks.VistaTurnOnPerfomanceProblems())
						}),

					new TweakSection("Control Panel: Region",   ResourceImages.LoadIcon("005"), Platform.IsVista() || Platform.IsVistaOrLonger(), new Control[]{
						TweakControlFactory.CreateTweaker( new ControlPanelTweaks.HideAdministrative()),
						TweakControlFactory.CreateTweaker( new ControlPanelTweaks.HideGeographicLocation()),
						TweakControlFactory.CreateTweaker( new ControlPanelTweaks.HideSelectLanguage()),
						TweakControlFactory.CreateTweaker( new ControlPanelTweaks.HideUserLocale())})
			});
	}

	/// <summary>
	/// One section with a single tweak, created through the two-argument CreateTweaker overload
	/// with true.
	/// </summary>
	private static GroupListControl BuildVistaUserTweakPage()
	{
		// The section takes the same platform condition as the later Control Panel sections,
		// evaluated when the builder runs.
		return new GroupListControl("", true, new StyledPanel[]{
			new TweakSection("", ResourceImages.LoadIcon(""), Platform.IsVista() || Platform.IsVistaOrLonger(), new Control[]{
				TweakControlFactory.CreateTweaker( new VistaCurrentUserFlagTweak(), true)
			})
		});
	}

	/// <summary>
	/// One section of six tweak objects from SecurityTweaks, created through the one-argument
	/// CreateTweaker.
	/// </summary>
	private static GroupListControl BuildSecurityPage()
	{
		// Passes true as the GroupListControl flag, like most pages.
		return new GroupListControl("", true, new StyledPanel[]{
				new TweakSection("Security",  ResourceImages.LoadIcon("nada"), new Control[]{
						 TweakControlFactory.CreateTweaker(new SecurityTweaks.Disable83NameCreationOnNTFS() ),
						 TweakControlFactory.CreateTweaker(new SecurityTweaks.DisableNTFSLastAccessTimeStamp() ),
						 TweakControlFactory.CreateTweaker(new SecurityTweaks.DisableWindowsFileProtection() ),
						 TweakControlFactory.CreateTweaker(new SecurityTweaks.HDBootDefrag() ),
						 TweakControlFactory.CreateTweaker(new SecurityTweaks.HDClearPagefileOnShutdown() ),
						 TweakControlFactory.CreateTweaker(new SecurityTweaks.OptimizeHardDriveWhenIdle() )})
		});
	}

	/// <summary>
	/// Three sections; only the second takes the platform condition, and within the first,
	/// HideGames alone uses the three-argument CreateTweaker overload.
	/// </summary>
	private static GroupListControl BuildStartMenuPage()
	{
		// Uses the two-argument GroupListControl overload, without the flag.
		return new GroupListControl("", new StyledPanel[]{
					new TweakSection("Windows Start Menu",   ResourceImages.LoadIcon("aha"), new Control[]{
						TweakControlFactory.CreateTweaker( new StartMenuTweaks.HideMuzicFolder()),
						TweakControlFactory.CreateTweaker( new StartMenuTweaks.HideControlPanel()),
						TweakControlFactory.CreateTweaker(new StartMenuTweaks.CascadeControlPanel()),
						TweakControlFactory.CreateTweaker( new StartMenuTweaks.HideHelpPanel()),
						TweakControlFactory.CreateTweaker( new StartMenuTweaks.HidePrinter()),
						TweakControlFactory.CreateTweaker( new StartMenuTweaks.HideMyComputer()),
						TweakControlFactory.CreateTweaker( new StartMenuTweaks.HideRun()),
						TweakControlFactory.CreateTweaker( new StartMenuTweaks.HideShutdown()),
						TweakControlFactory.CreateTweaker( new StartMenuTweaks.HideLogoff()),
						TweakControlFactory.CreateTweaker( new StartMenuTweaks.ClearRecentItemsOnExit()),
						TweakControlFactory.CreateTweaker( new StartMenuTweaks.DisableInteligentMenu()),
						TweakControlFactory.CreateTweaker( new StartMenuTweaks.DisableStartMenuBaloons()),
						TweakControlFactory.CreateTweaker( new StartMenuTweaks.DisableStartButtonBaloons()),
						TweakControlFactory.CreateTweaker( new StartMenuTweaks.DisableStartMenuSubfolders()),
						TweakControlFactory.CreateTweaker( new StartMenuTweaks.DisableDragAndContextMenu()),
						TweakControlFactory.CreateTweaker( new StartMenuTweaks.HidePictures()),
						TweakControlFactory.CreateTweaker(  new StartMenuTweaks.RemoveUserFolder()),
						TweakControlFactory.CreateTweaker( new StartMenuTweaks.RemoveFrequentPorgams()),
						TweakControlFactory.CreateTweaker( new StartMenuTweaks.RemovePinnedPorgams()),
						TweakControlFactory.CreateTweaker( new StartMenuTweaks.RemoveAllPorgams()),
						TweakControlFactory.CreateTweaker( new StartMenuTweaks.EnableStartMenuScroll()),
						TweakControlFactory.CreateTweaker( new StartMenuTweaks.HideFavourites()),
						TweakControlFactory.CreateTweaker( new StartMenuTweaks.HideNetworkFolder()),
						TweakControlFactory.CreateTweaker( new StartMenuTweaks.HideMyDocuments()),
						TweakControlFactory.CreateTweaker( new StartMenuTweaks.HideGames(), false, Platform.IsVista() || Platform.IsVistaOrLonger()),
						TweakControlFactory.CreateTweaker( new StartMenuTweaks.HighlightNewPrograms()),
						TweakControlFactory.CreateTweaker(  new StartMenuTweaks.ShowAdminTools() )
						}),

					new TweakSection("Windows Start Menu: Searching",  ResourceImages.LoadIcon("find_42"), Platform.IsVista() || Platform.IsVistaOrLonger(), new Control[]{
						TweakControlFactory.CreateTweaker( new StartMenuTweaks.DontSearchCommunications()),
						TweakControlFactory.CreateTweaker( new StartMenuTweaks.RemoveSearchComputer() ),
						TweakControlFactory.CreateTweaker( new StartMenuTweaks.DontSearchFiles()),
						TweakControlFactory.CreateTweaker( new StartMenuTweaks.DontSearchFavHistory ()),
						TweakControlFactory.CreateTweaker(  new StartMenuTweaks.DontSearchPrograms())
						}),
					new TweakSection("Windows Start Menu: Directory Resort",  ResourceImages.LoadIcon("23"), new Control[]{
						 TweakControlFactory.CreateTweaker( new StartMenuTweaks.ResortStartMenu())
						})
		});
	}

	/// <summary>
	/// Five sections with no platform condition. They mix nested DesktopTweaks and Desktop types
	/// with top-level tweak classes, all passed through the one-argument CreateTweaker.
	/// </summary>
	private static GroupListControl BuildDesktopPage()
	{
		// Uses the two-argument GroupListControl overload, without the flag.
		return new GroupListControl("", new StyledPanel[]{
					new TweakSection("Windows Desktop", ResourceImages.LoadIcon("desktop"), new Control[]{
						TweakControlFactory.CreateTweaker( new DesktopTweaks.ShowMyCompOnDesktop()),
						TweakControlFactory.CreateTweaker( new DesktopTweaks.RestoreMyDocuments()),
						TweakControlFactory.CreateTweaker( new DesktopTweaks.RestoreMyNetworkPlaces()),
						TweakControlFactory.CreateTweaker( new DesktopTweaks.EnableRecycleBin()),
						TweakControlFactory.CreateTweaker( new DesktopTweaks.ShowIEToDesktop()),
						TweakControlFactory.CreateTweaker( new DesktopTweaks.RemoveSharedDocuments() ),
						TweakControlFactory.CreateTweaker( new DesktopTweaks.HideAllItems()),
						TweakControlFactory.CreateTweaker( new DesktopTweaks.NoBandCustomize()),
						TweakControlFactory.CreateTweaker( new DesktopTweaks.DisablePropertiesMyComputer()),
						TweakControlFactory.CreateTweaker( new DesktopTweaks.NoPropertiesMyDocuments()),
						TweakControlFactory.CreateTweaker( new DesktopTweaks.NoPropertiesRecycleBin())
						}),
				    new TweakSection("Windows Desktop:Shortcuts",  ResourceImages.LoadIcon("delete"), new Control[]{
						TweakControlFactory.CreateTweaker( new CreatePrintersFolder()),
						TweakControlFactory.CreateTweaker( new Desktop.CreateLockComputer()),
						TweakControlFactory.CreateTweaker( new Desktop.CreateLogOff()),
						TweakControlFactory.CreateTweaker( new Desktop.CreateRestart()),
						TweakControlFactory.CreateTweaker( new CreateShowDesktop()),
						TweakControlFactory.CreateTweaker( new CreateShowControlPanel()),
						TweakControlFactory.CreateTweaker( new Desktop.CreateShutdown()),
						TweakControlFactory.CreateTweaker( new Desktop.CreateSystemProperties())
						}),
					new TweakSection("Windows Desktop: User Interface",    ResourceImages.LoadIcon("compdesktop"), new Control[]{
						TweakControlFactory.CreateTweaker( new DesktopTweaks.DeActivateDesktopInfoTip()),
						TweakControlFactory.CreateTweaker( new DesktopTweaks.DeactivateTaskbarBalloonInfo ()),
						TweakControlFactory.CreateTweaker( new DesktopTweaks.DisableDeskCleanUp()),
						TweakControlFactory.CreateTweaker( new DesktopTweaks.MoveWindowsFiled()),
						TweakControlFactory.CreateTweaker( new DesktopTweaks.NoRightClick ()),
						TweakControlFactory.CreateTweaker( new DesktopTweaks.RemoveArrowShortcut()),
						TweakControlFactory.CreateTweaker( new DesktopTweaks.RemoveFoundNewHardwareBalloon()),
						TweakControlFactory.CreateTweaker( new DesktopTweaks.RemovePrefixToShortcut()),
						TweakControlFactory.CreateTweaker( new DesktopTweaks.Window3dEffect())
						}),
					new TweakSection("Taskbar",   ResourceImages.LoadIcon("Ovpl_03"), new Control[]{
						TweakControlFactory.CreateTweaker( new AutoHideTaskbar()),
						TweakControlFactory.CreateTweaker( new SecurityTweaks.DisableTaskbarContextMenu()),
						TweakControlFactory.CreateTweaker( new HideClock()),
						TweakControlFactory.CreateTweaker( new HideSystemTray()),
						TweakControlFactory.CreateTweaker( new HideTaskbar ()),
						TweakControlFactory.CreateTweaker( new HideTaskbarGroups ()),
						TweakControlFactory.CreateTweaker( new HideWeb()),
						TweakControlFactory.CreateTweaker( new LockTaskBar()),
						TweakControlFactory.CreateTweaker( new MoveClockToStart())
					 }),
					 new TweakSection("Windows Explorer",  ResourceImages.LoadIcon("WindowsExplorer1"), new Control[]{
						TweakControlFactory.CreateTweaker( new DisableSEHJIT()),
						TweakControlFactory.CreateTweaker( new DisableWindowsSecurityOverlayIcon()),
						TweakControlFactory.CreateTweaker( new DoNotMapExplorerToSlowNetworkLocation()),
						TweakControlFactory.CreateTweaker( new ExplorerOptimization()),
					    TweakControlFactory.CreateTweaker( new HideBrowseButtons()),
						TweakControlFactory.CreateTweaker( new ShowDrivesWithNoMedia())
					})
		});
	}

	/// <summary>
	/// Three sections drawn from MediaPTweakers and its nested Backups and ExplorerIntegration
	/// types, none gated by a platform condition.
	/// </summary>
	private static GroupListControl BuildMediaPlayerPage()
	{
		// Uses the two-argument GroupListControl overload, without the flag.
		return new GroupListControl("", new StyledPanel[]{
					new TweakSection("Windows Media Player",  ResourceImages.LoadIcon("network"), new Control[]{
						TweakControlFactory.CreateTweaker( new MediaPTweakers.DisableCodecDownload() ),
						TweakControlFactory.CreateTweaker( new MediaPTweakers.DisableDVDDataRetrieval()  ),
						TweakControlFactory.CreateTweaker( new MediaPTweakers.DisableMPAutorupdate()  ),
						TweakControlFactory.CreateTweaker( new MediaPTweakers.DisableMusicFileDataRetrieval() ),
						TweakControlFactory.CreateTweaker( new MediaPTweakers.DisableRadioPresetRetrieval()  ),
						TweakControlFactory.CreateTweaker( new MediaPTweakers.DisableRecentList()  ),
						TweakControlFactory.CreateTweaker( new MediaPTweakers.DisableScriptExec()  ),
						TweakControlFactory.CreateTweaker( new MediaPTweakers.HideAnchorWindows()  ),
						TweakControlFactory.CreateTweaker( new MediaPTweakers.HideNetworkTab()  ),
						TweakControlFactory.CreateTweaker( new MediaPTweakers.HidePrivacyTab()  ),
						TweakControlFactory.CreateTweaker( new MediaPTweakers.HideSecurityTab()  ),
						TweakControlFactory.CreateTweaker( new MediaPTweakers.LeaveScreensaverEnabled()  )
					}),
					new TweakSection("Windows Media Player Backup",  ResourceImages.LoadIcon(""), new Control[]{
						TweakControlFactory.CreateTweaker( new MediaPTweakers.Backups.DisableBackupRestore()),
						TweakControlFactory.CreateTweaker( new MediaPTweakers.Backups.DisableBackupTab()) ,
						TweakControlFactory.CreateTweaker( new MediaPTweakers.Backups.DisableBackupToCDDV()),
						TweakControlFactory.CreateTweaker( new MediaPTweakers.Backups.DisableBackupToDisks()),
						TweakControlFactory.CreateTweaker( new MediaPTweakers.Backups.DisableBackupToNetwork()),
						TweakControlFactory.CreateTweaker( new MediaPTweakers.Backups.DisableRestoreTab())
					}),
					new TweakSection("Windows Media Player Explorer Integration",  ResourceImages.LoadIcon("mp + logo"), new Control[]{
						TweakControlFactory.CreateTweaker( new MediaPTweakers.ExplorerIntegration.DisableMPThumbnails()),
						TweakControlFactory.CreateTweaker( new MediaPTweakers.ExplorerIntegration.DisableNetworkThumbnails()) ,
						TweakControlFactory.CreateTweaker( new MediaPTweakers.ExplorerIntegration.DisableMPMenuBar())
					})
		});
	}

	/// <summary>
	/// One section of six tweak objects from WindowsErrorReports, created through the one-argument
	/// CreateTweaker.
	/// </summary>
	private static GroupListControl BuildErrorReportingPage()
	{
		// Passes true as the GroupListControl flag.
		return new GroupListControl("", true, new StyledPanel[]{
				new TweakSection( "Windows Security Center", ResourceImages.LoadIcon("Security Center") , new Control[]{
					 TweakControlFactory.CreateTweaker(new WindowsErrorReports.DisableErrorReporting()   ) ,
			 			TweakControlFactory.CreateTweaker( new WindowsErrorReports.ShowErrorReportingWindow()  ) ,
			 			TweakControlFactory.CreateTweaker(new WindowsErrorReports.AutoCloseNonRespondingApps() ),
			 			TweakControlFactory.CreateTweaker( new WindowsErrorReports.IncludeKernelReport()  ),
			 			TweakControlFactory.CreateTweaker( new WindowsErrorReports.IncludeWinAppReport()  ),
			 			TweakControlFactory.CreateTweaker(new WindowsErrorReports.IncludeMicrosoftAppReport () ) })
		});
	}

	/// <summary>
	/// Five panels: four TweakSections and a LayerInternetExplorerShortcutPath placed third. That
	/// panel is constructed directly and is not made by TweakControlFactory.
	/// </summary>
	private static GroupListControl BuildInternetExplorerPage()
	{
		// Passes true as the GroupListControl flag; the panels appear in the side order listed.
		return new GroupListControl("", true, new StyledPanel[]{

					new TweakSection( "Internet Explorer" ,  ResourceImages.LoadIcon("ie6_jupitor"), new Control[]{
						TweakControlFactory.CreateTweaker(new InternetExplorerTweaks.DisableBrowserToolbarCustomizations()) ,
						TweakControlFactory.CreateTweaker(new InternetExplorerTweaks.DisableChangesBrowserBar()) ,
						TweakControlFactory.CreateTweaker(new InternetExplorerTweaks.DisableChangingToolbarSettings() ),
						TweakControlFactory.CreateTweaker( new InternetExplorerTweaks.DisableCloseIE() ),
						TweakControlFactory.CreateTweaker( new InternetExplorerTweaks.DisableDownloadDirectory() ),
						TweakControlFactory.CreateTweaker(new InternetExplorerTweaks.DownloadDirLocation() ),
						TweakControlFactory.CreateTweaker(new InternetExplorerTweaks.DisableForwardBackward() ),
						TweakControlFactory.CreateTweaker( new InternetExplorerTweaks.DisableFullScreenView() ),
						TweakControlFactory.CreateTweaker(new InternetExplorerTweaks.DisableHtmlSource() ),
						TweakControlFactory.CreateTweaker(new InternetExplorerTweaks.DisableIESearch() ),
						TweakControlFactory.CreateTweaker(new InternetExplorerTweaks.DisableIEUpdates() ),
						TweakControlFactory.CreateTweaker(new InternetExplorerTweaks.DisableResetToDefault() ),
						TweakControlFactory.CreateTweaker(new InternetExplorerTweaks.DisableScriptDebuger() ),
						TweakControlFactory.CreateTweaker(new InternetExplorerTweaks.HideAddressBar() ),
						TweakControlFactory.CreateTweaker(new InternetExplorerTweaks.HideToolbar() ),
						TweakControlFactory.CreateTweaker( new InternetExplorerTweaks.LaunchBrowserInNewProcess() ),
						TweakControlFactory.CreateTweaker(new InternetExplorerTweaks.LockToolbar() ),
						TweakControlFactory.CreateTweaker(new InternetExplorerTweaks.PromtIEDownload() ) }),

					new TweakSection( "Internet Explorer: Degrade",  ResourceImages.LoadIcon("xp server XP"), new Control[]{
						TweakControlFactory.CreateTweaker(new InternetExplorerTweaks.ResortFavorites()),
						TweakControlFactory.CreateTweaker(new InternetExplorerTweaks.DisableFavorites() ),
						TweakControlFactory.CreateTweaker(new InternetExplorerTweaks.DisableFileNew() ),
						TweakControlFactory.CreateTweaker(new InternetExplorerTweaks.DisableIEFileOpen() ),
						TweakControlFactory.CreateTweaker(new InternetExplorerTweaks.DisableIERightClick() ),
						TweakControlFactory.CreateTweaker(new InternetExplorerTweaks.DisableOpenInNewWindow() ),
						TweakControlFactory.CreateTweaker(new InternetExplorerTweaks.DisableSaveAs() ),
						TweakControlFactory.CreateTweaker( new InternetExplorerTweaks.DisableToolsIEMenu() ),
						TweakControlFactory.CreateTweaker(new InternetExplorerTweaks.RemoveFeedback() ),
						TweakControlFactory.CreateTweaker(new InternetExplorerTweaks.RemoveMails() ),
						TweakControlFactory.CreateTweaker(new InternetExplorerTweaks.RemoveNetscape() ),
						TweakControlFactory.CreateTweaker(new InternetExplorerTweaks.RemoveTipOfTheDay() ),
						TweakControlFactory.CreateTweaker(new InternetExplorerTweaks.RemoveTour() ) }),

					new LayerInternetExplorerShortcutPath (),

					new TweakSection( "Internet Explorer: Options Window",  ResourceImages.LoadIcon("Settings"), new Control[]{
						TweakControlFactory.CreateTweaker(new InternetExplorerTweaks.DisableAccessubilityOptions() ),
						TweakControlFactory.CreateTweaker( new InternetExplorerTweaks.DisableAutoCompleteForms() ),
						 TweakControlFactory.CreateTweaker( new InternetExplorerTweaks.DisableInternetConnectionWizard() ),
						TweakControlFactory.CreateTweaker( new InternetExplorerTweaks.DisableResetWebSettingsButton() ),
						TweakControlFactory.CreateTweaker(new InternetExplorerTweaks.HideAdvancedTabIE() ),
						TweakControlFactory.CreateTweaker( new InternetExplorerTweaks.HideConnectionsTabIE() ),
						TweakControlFactory.CreateTweaker( new InternetExplorerTweaks.HideContentTabIE() ),
						TweakControlFactory.CreateTweaker(new InternetExplorerTweaks.HideGeneralTabIE() ),
						TweakControlFactory.CreateTweaker( new InternetExplorerTweaks.HidePrivacyTabIE() ),
						TweakControlFactory.CreateTweaker(new InternetExplorerTweaks.HideProgramsTabIE() ),
						 TweakControlFactory.CreateTweaker(new InternetExplorerTweaks.HideSecurityTabIE() ) }),

					new TweakSection( "Internet Explorer: Internet Explorer ProhibitBrowserBehavior", ResourceImages.LoadIcon("acc_security"), new Control[]{
						TweakControlFactory.CreateTweaker(new InternetExplorerTweaks.ProhibitAddSiteZone() ),
						TweakControlFactory.CreateTweaker(new InternetExplorerTweaks.ProhibitAdvancedSettings() ),
						TweakControlFactory.CreateTweaker(new InternetExplorerTweaks.ProhibitAutomaticConfiguration() ),
						TweakControlFactory.CreateTweaker(new InternetExplorerTweaks.ProhibitCalendarContacts() ),
						TweakControlFactory.CreateTweaker(new InternetExplorerTweaks.ProhibitColor() ),
						TweakControlFactory.CreateTweaker(new InternetExplorerTweaks.ProhibitConnectionSettings() ),
						TweakControlFactory.CreateTweaker(new InternetExplorerTweaks.ProhibitConnectionWizard() ),
						TweakControlFactory.CreateTweaker(new InternetExplorerTweaks.ProhibitDefaultBrowserCheck() ),
						TweakControlFactory.CreateTweaker(new InternetExplorerTweaks.ProhibitFont() ),
						TweakControlFactory.CreateTweaker(new InternetExplorerTweaks.ProhibitHistorySettings() ),
						TweakControlFactory.CreateTweaker(new InternetExplorerTweaks.ProhibitHomePageSettings() ),
						TweakControlFactory.CreateTweaker(new InternetExplorerTweaks.ProhibitLanguages() ),
						TweakControlFactory.CreateTweaker(new InternetExplorerTweaks.ProhibitLinks() ),
						TweakControlFactory.CreateTweaker(new InternetExplorerTweaks.ProhibitMessaging() ),
						TweakControlFactory.CreateTweaker(new InternetExplorerTweaks.ProhibitPasswordSaveDialog() ),
						TweakControlFactory.CreateTweaker(new InternetExplorerTweaks.ProhibitPersonalCertificate() ),
						TweakControlFactory.CreateTweaker(new InternetExplorerTweaks.ProhibitPrivacySettings() ),
						TweakControlFactory.CreateTweaker(new InternetExplorerTweaks.ProhibitProfiles() ),
						TweakControlFactory.CreateTweaker(new InternetExplorerTweaks.ProhibitProxySettings() ),
						TweakControlFactory.CreateTweaker(new InternetExplorerTweaks.ProhibitPublisherCertificate() ),
						TweakControlFactory.CreateTweaker(new InternetExplorerTweaks.ProhibitRating() ),
						TweakControlFactory.CreateTweaker(new InternetExplorerTweaks.ProhibitSecurityCertificates() ),
						TweakControlFactory.CreateTweaker(new InternetExplorerTweaks.ProhibitSiteCertificate() ),
						TweakControlFactory.CreateTweaker(new InternetExplorerTweaks.ProhibitTempFilesIE() ),
						TweakControlFactory.CreateTweaker(new InternetExplorerTweaks.ProhibitTemporaryFiles() )
		})});
	}

}
