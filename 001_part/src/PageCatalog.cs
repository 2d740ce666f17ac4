using System;
using System.Drawing;
using System.Windows.Forms;

internal static class PageCatalog
{
	public static PageGroup[] BuildPages(StatusForm form)
	{
		form.Progress = 10;
		form.Status = "";

		PageGroup first_group = new PageGroup("", "", new ScanPage[]{
			new ScanPage(BuildPage1, typeof(Page1Panel), "", ""),
			new ScanPage(BuildPage2, typeof(Page2Panel), "", "", false),
			new ScanPage(BuildPage3, typeof(Page3Panel), "", "", true),
			new ScanPage(BuildPage4, typeof(Page4Panel), "", "", true),
			new ScanPage(BuildPage5, "", "", true)
		});
		form.Progress = 30;
		form.Status = "";

		PageGroup second_group = new PageGroup("", "", new ScanPage[]{
			new ScanPage(BuildPage6, "", "", false),
			new ScanPage(BuildPage7, "", "", true),
			new ScanPage(BuildPage8, "", ""),
			new ScanPage(BuildPage9, "", "", true)
		});
		form.Progress = 50;
		form.Status = "";

		PageGroup third_group = new PageGroup("", "", new ScanPage[]{
			new ScanPage(BuildPage10, "", ""),
			new ScanPage(BuildPage11, "", "", true),
			new ScanPage(BuildPage12, "", ""),
			new ScanPage(BuildPage13, "", ""),
			new ScanPage(BuildControlPanelPage, "", "", true)
		});
		form.Progress = 70;
		form.Status = "";
		SystemHelper.ProcessEvents();

		ScanPage page16 = new ScanPage(BuildPage16, "", "");
		PageGroup fourth_group = new PageGroup("", "", new ScanPage[]{
			new ScanPage(BuildPage15, "", ""),
			page16
		});

		PageGroup fifth_group = new PageGroup("", "", new ScanPage[]{
			new ScanPage(BuildPage17, "", ""),
			new ScanPage(BuildPage18, "", "", true),
			new ScanPage(BuildPage19, "", "", true),
			new ScanPage(BuildSecurityPage, "", "", true),
			new ScanPage(BuildPage21, "", "", true)
		});
		form.Progress = 95;
		form.Status = "";

		PageGroup sixth_group = new PageGroup("", "", new ScanPage[]{
			new ScanPage(BuildStartMenuPage, "", "", true),
			new ScanPage(BuildDesktopPage, "", ""),
			new ScanPage(BuildMediaPlayerPage, "", ""),
			new ScanPage(BuildErrorReportingPage, "", "", true),
			new ScanPage(BuildInternetExplorerPage, "", "", true)
		});
		form.Progress = 100;

		PageGroup seventh_group = new PageGroup("", "", new ScanPage[]{
			new ScanPage(BuildPage27, "", ""),
			new ScanPage(BuildPage28, "", ""),
			new ScanPage(BuildPage29, "", ""),
			new ScanPage(BuildPage30, "", "")
		});

		return new PageGroup[]{ first_group, second_group, third_group, fourth_group, fifth_group, sixth_group, seventh_group };
	}

	private static GroupListControl BuildPage1()
	{
		return new GroupListControl("", new StyledPanel[]{
			new TweakSection("", IconLoader.GetIcon(""), new Control[]{
				TweakControlFactory.CreateTweaker( new Page1Launcher1(AppConstants.LauncherTarget, AppConstants.LauncherOptions)),
				TweakControlFactory.CreateTweaker( new Page1Launcher2(AppConstants.LauncherTarget, AppConstants.LauncherOptions))
			}),
			new Page1Panel()
		});
	}

	private static GroupListControl BuildPage2()
	{
		return new GroupListControl("", true, new StyledPanel[]{ new Page2Panel() });
	}

	private static GroupListControl BuildPage3()
	{
		return new GroupListControl("", false, new StyledPanel[]{ new Page3Panel() });
	}

	private static GroupListControl BuildPage4()
	{
		return new GroupListControl("", true, new StyledPanel[]{ new Page4Panel() });
	}

	private static GroupListControl BuildPage5()
	{
		return new GroupListControl("", true, new StyledPanel[]{
			new TweakSection("", new Control[]{
				TweakControlFactory.CreateTweaker( new Page5Tweak1()),
				TweakControlFactory.CreateTweaker( new Page5Tweak2()),
				TweakControlFactory.CreateTweaker( new Page5Tweak3()),
				TweakControlFactory.CreateTweaker( new Page5Tweak4()),
				TweakControlFactory.CreateTweaker( new Page5Tweak5()),
				TweakControlFactory.CreateTweaker( new Page5Tweak6()),
				TweakControlFactory.CreateTweaker( new Page5Tweak7())
			}),
			new TweakSection("", new Control[]{
				TweakControlFactory.CreateTweaker( new Page5Tweak8()),
				TweakControlFactory.CreateTweaker( new Page5Tweak9()),
				TweakControlFactory.CreateTweaker( new Page5Tweak10()),
				TweakControlFactory.CreateTweaker( new Page5Tweak11()),
				TweakControlFactory.CreateTweaker( new Page5Tweak12()),
				TweakControlFactory.CreateTweaker( new Page5Tweak13()),
				TweakControlFactory.CreateTweaker( new Page5Tweak14())
			}),
			new TweakSection("", new Control[]{
				TweakControlFactory.CreateTweaker( new Page5Tweak15()),
				TweakControlFactory.CreateTweaker( new Page5Tweak16()),
				TweakControlFactory.CreateTweaker( new Page5Tweak17()),
				TweakControlFactory.CreateTweaker( new Page5Tweak18())
			}),
			new TweakSection("", new Control[]{
				TweakControlFactory.CreateTweaker( new Page5Tweak19()),
				TweakControlFactory.CreateTweaker( new Page5Tweak20()),
				TweakControlFactory.CreateTweaker( new Page5Tweak21()),
				TweakControlFactory.CreateTweaker( new Page5Tweak22()),
				TweakControlFactory.CreateTweaker( new Page5Tweak23()),
				TweakControlFactory.CreateTweaker( new Page5Tweak24()),
				TweakControlFactory.CreateTweaker( new Page5Tweak25()),
				TweakControlFactory.CreateTweaker( new Page5Tweak26()),
				TweakControlFactory.CreateTweaker( new Page5Tweak27()),
				TweakControlFactory.CreateTweaker( new Page5Tweak28())
			}),
			new TweakSection("", new Control[]{
				TweakControlFactory.CreateTweaker( new Page5Tweak29()),
				TweakControlFactory.CreateTweaker( new Page5Tweak30()),
				TweakControlFactory.CreateTweaker( new Page5Tweak31()),
				TweakControlFactory.CreateTweaker( new Page5Tweak32())
			}),
			new TweakSection("", new Control[]{
				TweakControlFactory.CreateTweaker( new Page5Tweak33()),
				TweakControlFactory.CreateTweaker( new Page5Tweak34()),
				TweakControlFactory.CreateTweaker( new Page5Tweak35()),
				TweakControlFactory.CreateTweaker( new Page5Tweak36()),
				TweakControlFactory.CreateTweaker( new Page5Tweak37()),
				TweakControlFactory.CreateTweaker( new Page5Tweak38()),
				TweakControlFactory.CreateTweaker( new Page5Tweak39()),
				TweakControlFactory.CreateTweaker( new Page5Tweak40()),
				TweakControlFactory.CreateTweaker( new Page5Tweak41()),
				TweakControlFactory.CreateTweaker( new Page5Tweak42())
			}),
			new TweakSection("", new Control[]{
				TweakControlFactory.CreateTweaker( new Page5Tweak43()),
				TweakControlFactory.CreateTweaker( new Page5Tweak44()),
				TweakControlFactory.CreateTweaker( new Page5Tweak45())
			}),
			new TweakSection("", new Control[]{
				TweakControlFactory.CreateTweaker( new Page5Tweak46()),
				TweakControlFactory.CreateTweaker( new Page5Tweak47()),
				TweakControlFactory.CreateTweaker( new Page5Tweak48()),
				TweakControlFactory.CreateTweaker( new Page5Tweak49()),
				TweakControlFactory.CreateTweaker( new Page5Tweak50()),
				TweakControlFactory.CreateTweaker( new Page5Tweak51()),
				TweakControlFactory.CreateTweaker( new Page5Tweak52()),
				TweakControlFactory.CreateTweaker( new Page5Tweak53()),
				TweakControlFactory.CreateTweaker( new Page5Tweak54())
			}),
			new TweakSection("", new Control[]{
				TweakControlFactory.CreateTweaker( new Page5Tweak55()),
				TweakControlFactory.CreateTweaker( new Page5Tweak56()),
				TweakControlFactory.CreateTweaker( new Page5Tweak57()),
				TweakControlFactory.CreateTweaker( new Page5Tweak58()),
				TweakControlFactory.CreateTweaker( new Page5Tweak59()),
				TweakControlFactory.CreateTweaker( new Page5Tweak60()),
				TweakControlFactory.CreateTweaker( new Page5Tweak61()),
				TweakControlFactory.CreateTweaker( new Page5Tweak62()),
				TweakControlFactory.CreateTweaker( new Page5Tweak63()),
				TweakControlFactory.CreateTweaker( new Page5Tweak64()),
				TweakControlFactory.CreateTweaker( new Page5Tweak65()),
				TweakControlFactory.CreateTweaker( new Page5Tweak66()),
				TweakControlFactory.CreateTweaker( new Page5Tweak67()),
				TweakControlFactory.CreateTweaker( new Page5Tweak68()),
				TweakControlFactory.CreateTweaker( new Page5Tweak69()),
				TweakControlFactory.CreateTweaker( new Page5Tweak70())
			})
		});
	}

	private static GroupListControl BuildPage6()
	{
		return new GroupListControl("", true, new StyledPanel[]{ new Page6Panel() });
	}

	private static GroupListControl BuildPage7()
	{
		return new GroupListControl("", true, new StyledPanel[]{ new Page7Panel1(), new Page7Panel2() });
	}

	private static GroupListControl BuildPage8()
	{
		return new GroupListControl("", new StyledPanel[]{
			new TweakSection("", IconLoader.GetIcon(""), TweakControlFactory.CreateTweaker(LauncherSets.GetSet1())),
			new TweakSection("", IconLoader.GetIcon(""), TweakControlFactory.CreateTweaker(LauncherSets.GetSet2())),
			new TweakSection("", IconLoader.GetIcon(""), TweakControlFactory.CreateTweaker(LauncherSets.GetSet3())),
			new TweakSection("", IconLoader.GetIcon(""), TweakControlFactory.CreateTweaker(LauncherSets.GetSet4())),
			new TweakSection("", IconLoader.GetIcon(""), TweakControlFactory.CreateTweaker(LauncherSets.GetSet5()))
		});
	}

	private static GroupListControl BuildPage9()
	{
		return new GroupListControl("", true, new StyledPanel[]{ new Page9Panel() });
	}

	private static GroupListControl BuildPage10()
	{
		return new Page10Control();
	}

	private static GroupListControl BuildPage11()
	{
		return new GroupListControl("", true, new StyledPanel[]{
			new TweakSection("", IconLoader.GetIcon(""), Platform.IsVista(), new Control[]{
				TweakControlFactory.CreateTweaker( new Page11Tweak1()),
				TweakControlFactory.CreateTweaker( new Page11Tweak2()),
				TweakControlFactory.CreateTweaker( new Page11Tweak3()),
				AppConstants.ExtraTweakControl,
				TweakControlFactory.CreateTweaker( new Page11Select1()),
				TweakControlFactory.CreateTweaker( new Page11Select2())
			})
		});
	}

	private static GroupListControl BuildPage12()
	{
		return new Page12Control();
	}

	private static GroupListControl BuildPage13()
	{
		return new Page13Control();
	}

	private static GroupListControl BuildControlPanelPage()
	{
		return new GroupListControl("", true, new StyledPanel[]{
					new TweakSection("Control Panel", IconLoader.GetIcon("controlpanel"), new Control[]{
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

					new TweakSection( "Control Panel: Disable",   IconLoader.GetIcon("controlpanel"), new Control[]{
						TweakControlFactory.CreateTweaker( new ControlPanelTweaks.DisableAddRemovePrograms()),
						TweakControlFactory.CreateTweaker( new ControlPanelTweaks.DisableAddPrograms ()),
						TweakControlFactory.CreateTweaker( new ControlPanelTweaks.DisableChangeRemovePrograms()),
						TweakControlFactory.CreateTweaker(  new ControlPanelTweaks.DisableSupportInformation() , false , Platform.IsVista() || Platform.IsVistaOrLonger()),
						TweakControlFactory.CreateTweaker( new ControlPanelTweaks.DisableWindowsComponentsWizard()),
						TweakControlFactory.CreateTweaker( new ControlPanelTweaks.HideAddProgramsFromCDROM()),
						TweakControlFactory.CreateTweaker( new ControlPanelTweaks.HideAddProgramsFromMicrosoft()),
						TweakControlFactory.CreateTweaker( new ControlPanelTweaks.HideAddProgramsFromNetwork())}),

					new TweakSection("Control Panel: Active Desktop", IconLoader.GetIcon("color"), Platform.IsVista() || Platform.IsVistaOrLonger(), new Control[]{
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

					new TweakSection("Control Panel: Vista Additional Features", IconLoader.GetIcon("scheduled"), Platform.IsVista() || Platform.IsVistaOrLonger(), new Control[]{
						TweakControlFactory.CreateTweaker(new ControlPanelTweaks.VistaTurnOnOEM()),
						TweakControlFactory.CreateTweaker( new ControlPanelTweaks.VistaTurnOnPerfomanceCenter()),
						TweakControlFactory.CreateTweaker( new ControlPanelTweaks.VistaTurnOnPerfomanceProblems())
						}),

					new TweakSection("Control Panel: Region",   IconLoader.GetIcon("005"), Platform.IsVista() || Platform.IsVistaOrLonger(), new Control[]{
						TweakControlFactory.CreateTweaker( new ControlPanelTweaks.HideAdministrative()),
						TweakControlFactory.CreateTweaker( new ControlPanelTweaks.HideGeographicLocation()),
						TweakControlFactory.CreateTweaker( new ControlPanelTweaks.HideSelectLanguage()),
						TweakControlFactory.CreateTweaker( new ControlPanelTweaks.HideUserLocale())})
			});
	}

	private static GroupListControl BuildPage15()
	{
		return new GroupListControl("", false, new StyledPanel[]{ new Page15Panel1(), new Page15Panel2(), new Page15Panel3() });
	}

	private static GroupListControl BuildPage16()
	{
		return new Page16Control();
	}

	private static GroupListControl BuildPage17()
	{
		return new GroupListControl("", new StyledPanel[]{
			new TweakSection("", IconLoader.GetIcon(""), new Control[]{
				TweakControlFactory.CreateTweaker( new Page17Select1())
			}),
			new TweakSection("", IconLoader.GetIcon(""), new Control[]{
				TweakControlFactory.CreateTweaker( new Page17Select2())
			})
		});
	}

	private static GroupListControl BuildPage18()
	{
		return new GroupListControl("", true, new StyledPanel[]{ new Page18Panel1(), new Page18Panel2() });
	}

	private static GroupListControl BuildPage19()
	{
		return new GroupListControl("", true, new StyledPanel[]{
			new TweakSection("", IconLoader.GetIcon(""), Platform.IsVista() || Platform.IsVistaOrLonger(), new Control[]{
				TweakControlFactory.CreateTweaker( new Page19Tweak1(), true),
				TweakControlFactory.CreateTweaker( new Page19Tweak2()),
				TweakControlFactory.CreateTweaker( new Page19Tweak3()),
				TweakControlFactory.CreateTweaker( new Page19Tweak4())
			}),
			new TweakSection("", IconLoader.GetIcon(""), new Control[]{
				TweakControlFactory.CreateTweaker( new Page19Select1())
			})
		});
	}

	private static GroupListControl BuildSecurityPage()
	{
		return new GroupListControl("", true, new StyledPanel[]{
				new TweakSection("Security",  IconLoader.GetIcon("nada"), new Control[]{
						 TweakControlFactory.CreateTweaker(new SecurityTweaks.Disable83NameCreationOnNTFS() ),
						 TweakControlFactory.CreateTweaker(new SecurityTweaks.DisableNTFSLastAccessTimeStamp() ),
						 TweakControlFactory.CreateTweaker(new SecurityTweaks.DisableWindowsFileProtection() ),
						 TweakControlFactory.CreateTweaker(new SecurityTweaks.HDBootDefrag() ),
						 TweakControlFactory.CreateTweaker(new SecurityTweaks.HDClearPagefileOnShutdown() ),
						 TweakControlFactory.CreateTweaker(new SecurityTweaks.OptimizeHardDriveWhenIdle() )})
		});
	}

	private static GroupListControl BuildPage21()
	{
		return new GroupListControl("", true, new StyledPanel[]{ new Page21Panel() });
	}

	private static GroupListControl BuildStartMenuPage()
	{
		return new GroupListControl("", new StyledPanel[]{
					new TweakSection("Windows Start Menu",   IconLoader.GetIcon("aha"), new Control[]{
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

					new TweakSection("Windows Start Menu: Searching",  IconLoader.GetIcon("find_42"), Platform.IsVista() || Platform.IsVistaOrLonger(), new Control[]{
						TweakControlFactory.CreateTweaker( new StartMenuTweaks.DontSearchCommunications()),
						TweakControlFactory.CreateTweaker( new StartMenuTweaks.RemoveSearchComputer() ),
						TweakControlFactory.CreateTweaker( new StartMenuTweaks.DontSearchFiles()),
						TweakControlFactory.CreateTweaker( new StartMenuTweaks.DontSearchFavHistory ()),
						TweakControlFactory.CreateTweaker(  new StartMenuTweaks.DontSearchPrograms())
						}),
					new TweakSection("Windows Start Menu: Directory Resort",  IconLoader.GetIcon("23"), new Control[]{
						 TweakControlFactory.CreateTweaker( new StartMenuTweaks.ResortStartMenu())
						})
		});
	}

	private static GroupListControl BuildDesktopPage()
	{
		return new GroupListControl("", new StyledPanel[]{
					new TweakSection("Windows Desktop", IconLoader.GetIcon("desktop"), new Control[]{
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
				    new TweakSection("Windows Desktop:Shortcuts",  IconLoader.GetIcon("delete"), new Control[]{
						TweakControlFactory.CreateTweaker( new CreatePrintersFolder()),
						TweakControlFactory.CreateTweaker( new Desktop.CreateLockComputer()),
						TweakControlFactory.CreateTweaker( new Desktop.CreateLogOff()),
						TweakControlFactory.CreateTweaker( new Desktop.CreateRestart()),
						TweakControlFactory.CreateTweaker( new CreateShowDesktop()),
						TweakControlFactory.CreateTweaker( new CreateShowControlPanel()),
						TweakControlFactory.CreateTweaker( new Desktop.CreateShutdown()),
						TweakControlFactory.CreateTweaker( new Desktop.CreateSystemProperties())
						}),
					new TweakSection("Windows Desktop: User Interface",    IconLoader.GetIcon("compdesktop"), new Control[]{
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
					new TweakSection("Taskbar",   IconLoader.GetIcon("Ovpl_03"), new Control[]{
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
					 new TweakSection("Windows Explorer",  IconLoader.GetIcon("WindowsExplorer1"), new Control[]{
						TweakControlFactory.CreateTweaker( new DisableSEHJIT()),
						TweakControlFactory.CreateTweaker( new DisableWindowsSecurityOverlayIcon()),
						TweakControlFactory.CreateTweaker( new DoNotMapExplorerToSlowNetworkLocation()),
						TweakControlFactory.CreateTweaker( new ExplorerOptimization()),
					    TweakControlFactory.CreateTweaker( new HideBrowseButtons()),
						TweakControlFactory.CreateTweaker( new ShowDrivesWithNoMedia())
					})
		});
	}

	private static GroupListControl BuildMediaPlayerPage()
	{
		return new GroupListControl("", new StyledPanel[]{
					new TweakSection("Windows Media Player",  IconLoader.GetIcon("network"), new Control[]{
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
					new TweakSection("Windows Media Player Backup",  IconLoader.GetIcon(""), new Control[]{
						TweakControlFactory.CreateTweaker( new MediaPTweakers.Backups.DisableBackupRestore()),
						TweakControlFactory.CreateTweaker( new MediaPTweakers.Backups.DisableBackupTab()) ,
						TweakControlFactory.CreateTweaker( new MediaPTweakers.Backups.DisableBackupToCDDV()),
						TweakControlFactory.CreateTweaker( new MediaPTweakers.Backups.DisableBackupToDisks()),
						TweakControlFactory.CreateTweaker( new MediaPTweakers.Backups.DisableBackupToNetwork()),
						TweakControlFactory.CreateTweaker( new MediaPTweakers.Backups.DisableRestoreTab())
					}),
					new TweakSection("Windows Media Player Explorer Integration",  IconLoader.GetIcon("mp + logo"), new Control[]{
						TweakControlFactory.CreateTweaker( new MediaPTweakers.ExplorerIntegration.DisableMPThumbnails()),
						TweakControlFactory.CreateTweaker( new MediaPTweakers.ExplorerIntegration.DisableNetworkThumbnails()) ,
						TweakControlFactory.CreateTweaker( new MediaPTweakers.ExplorerIntegration.DisableMPMenuBar())
					})
		});
	}

	private static GroupListControl BuildErrorReportingPage()
	{
		return new GroupListControl("", true, new StyledPanel[]{
				new TweakSection( "Windows Security Center", IconLoader.GetIcon("Security Center") , new Control[]{
					 TweakControlFactory.CreateTweaker(new WindowsErrorReports.DisableErrorReporting()   ) ,
			 			TweakControlFactory.CreateTweaker( new WindowsErrorReports.ShowErrorReportingWindow()  ) ,
			 			TweakControlFactory.CreateTweaker(new WindowsErrorReports.AutoCloseNonRespondingApps() ),
			 			TweakControlFactory.CreateTweaker( new WindowsErrorReports.IncludeKernelReport()  ),
			 			TweakControlFactory.CreateTweaker( new WindowsErrorReports.IncludeWinAppReport()  ),
			 			TweakControlFactory.CreateTweaker(new WindowsErrorReports.IncludeMicrosoftAppReport () ) })
		});
	}

	private static GroupListControl BuildInternetExplorerPage()
	{
		return new GroupListControl("", true, new StyledPanel[]{

					new TweakSection( "Internet Explorer" ,  IconLoader.GetIcon("ie6_jupitor"), new Control[]{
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

					new TweakSection( "Internet Explorer: Degrade",  IconLoader.GetIcon("xp server XP"), new Control[]{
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

					new TweakSection( "Internet Explorer: Options Window",  IconLoader.GetIcon("Settings"), new Control[]{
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

					new TweakSection( "Internet Explorer: Internet Explorer ProhibitBrowserBehavior", IconLoader.GetIcon("acc_security"), new Control[]{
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

	private static GroupListControl BuildPage27()
	{
		return new GroupListControl("", new StyledPanel[]{ new Page27Panel() });
	}

	private static GroupListControl BuildPage28()
	{
		return new GroupListControl("", new StyledPanel[]{
			new TweakSection("", IconLoader.GetIcon(""), new Control[]{
				TweakControlFactory.CreateTweaker( new Page28Tweak())
			})
		});
	}

	private static GroupListControl BuildPage29()
	{
		return new GroupListControl("", new StyledPanel[]{ new Page29Panel() });
	}

	private static GroupListControl BuildPage30()
	{
		return new GroupListControl("", new StyledPanel[]{ new Page30Panel1(), new Page30Panel2(), new Page30Panel3() });
	}
}
