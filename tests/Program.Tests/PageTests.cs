/*
 * Builds the page groups once through PageCatalog.BuildPages and follows a page to its content,
 * the controls made for its tweaks, and the registry values those controls read and write.
 * Controls are found by their text or a label's text, and clicks are raised by calling protected
 * On methods through reflection. Each test seeds the registry first, then checks what a control
 * shows and what it writes back.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Reflection;
using System.Threading;
using System.Windows.Forms;
using Microsoft.Win32;
using Xunit;

// The pages as PageCatalog builds them: page -> its content -> the control for a tweak -> the registry.
public class PageTests
{
	/// <summary>
	/// BuildPages is found by name and invoked with a new StatusForm. The Lazy defers that until
	/// the first test needs it and then shares the groups among all tests.
	/// </summary>
	private static readonly Lazy<PageGroup[]> groups = new Lazy<PageGroup[]>(() =>
		(PageGroup[])typeof(ScanPage).Assembly.GetType("PageCatalog").GetMethod("BuildPages").Invoke(null, new object[] { new StatusForm() }));

	private static GroupListControl Content(int group, int page)
	{
		// Pages are picked by position, for example Content(0, 4) is the fifth page of the first
		// group. ShowCurrentData makes the controls show values seeded just before.
		GroupListControl content = groups.Value[group].GetPages()[page].GetContent();
		content.ShowCurrentData();
		return content;
	}

	/// <summary>
	/// Walks the whole control tree depth first, listing each control before its children.
	/// </summary>
	private static IEnumerable<Control> All(Control parent) =>
		parent.Controls.Cast<Control>().SelectMany(c => new[] { c }.Concat(All(c)));

	/// <summary>
	/// Takes the first control anywhere in the tree that directly holds a Label with exactly this
	/// text. The tweak's editor is then looked for among that control's children.
	/// </summary>
	private static Control Labelled(Control content, string name) =>
		All(content).First(c => c.Controls.OfType<Label>().Any(l => l.Text == name));

	/// <summary>
	/// The argument's runtime type selects the matching overload of the protected handler.
	/// </summary>
	private static void Raise(Control control, string method, EventArgs e) =>
		control.GetType().GetMethod(method, BindingFlags.Instance | BindingFlags.NonPublic, null, new[] { e.GetType() }, null).Invoke(control, new object[] { e });

	private static object Read(RegistryKey root, string key, string name)
	{
		using (RegistryKey k = root.OpenSubKey(key))
			return k?.GetValue(name);
	}

	[Fact]
	public void CheckBoxShowsAndWritesBooleanTweak()
	{
		const string key = @"Software\Microsoft\Windows Mail";
		// Seeding 0 makes the box start unchecked, and each click then flips the value between 1
		// and 0.
		Registry.CurrentUser.CreateSubKey(key).SetValue("No Modify Accts", 0, RegistryValueKind.DWord);
		var box = All(Content(0, 4)).OfType<FlatCheckBox>().First(c => c.Text == new MailTweakers.AccountChanes().Name);
		Assert.False(box.Checked);

		Raise(box, "OnClick", EventArgs.Empty);
		Assert.Equal(1, Read(Registry.CurrentUser, key, "No Modify Accts"));
		Raise(box, "OnClick", EventArgs.Empty);
		Assert.Equal(0, Read(Registry.CurrentUser, key, "No Modify Accts"));
	}

	[Fact]
	public void IntervalFolderAndSelectControlsWriteTheirTweaks()
	{
		Registry.CurrentUser.CreateSubKey(@"Control Panel\Desktop").SetValue("MenuShowDelay", "400");
		GroupListControl generalTweaks = Content(0, 4);
		// The seeded 400 should show as 400 with steps of 100. Setting 300 writes the text "300",
		// like the string value seeded.
		var number = Labelled(generalTweaks, new StartMenuTweaks.StartMenuSpeed().Name).Controls.OfType<NumericUpDown>().Single();
		Assert.Equal(400, number.Value);
		Assert.Equal(100, number.Increment);
		number.Value = 300;
		Assert.Equal("300", Read(Registry.CurrentUser, @"Control Panel\Desktop", "MenuShowDelay"));

		var path = Labelled(generalTweaks, new MailTweakers.OutlookTodayPageLocation().Name).Controls.OfType<TextBox>().Single();
		// Changing the text alone is expected to write Url, with no separate commit.
		path.Text = "/tmp/today.htm";
		Assert.Equal("/tmp/today.htm", Read(Registry.CurrentUser, @"Software\Microsoft\Office\12.0\Outlook\Today", "Url"));

		// the Vista tweaks page's second select (RegistryChoiceTweak): its hidden key and value name are empty here
		var choices = All(Content(2, 0)).Where(c => c.Controls.OfType<RadioButton>().Count() == 3).Last().Controls.OfType<RadioButton>().ToArray();
		try
		{
			choices[1].Checked = true;
			Assert.Equal(0x40, Read(Registry.LocalMachine, "", ""));
		}
		finally { Registry.LocalMachine.DeleteValue("", false); }
	}

	[Fact]
	public void LauncherEntryRunsLaunch()
	{
		const string key = @"Software\Microsoft\Windows\CurrentVersion\Explorer\RunMRU";
		Registry.CurrentUser.CreateSubKey(key).SetValue("a", "notepad");
		// Clicking the entry is expected to delete the whole RunMRU key, not just the seeded
		// value.
		var link = All(Content(1, 0)).OfType<LinkLabel>().First(l => l.Text == new RecentCleaner.CleanRunMenuItems().Name);

		Raise(link, "OnLinkClicked", new LinkLabelLinkClickedEventArgs(link.Links[0]));
		Assert.Null(Registry.CurrentUser.OpenSubKey(key));
	}

	[Fact]
	public void ScanPageListsTheRowsItsScannerFinds()
	{
		Registry.LocalMachine.CreateSubKey("Autoruns").SetValue("ghost", "/nonexistent/ghost.exe");
		try
		{
			GroupListControl content = Content(0, 1);
			// The content's runnable items scan only once StartRun is called. The list is then
			// polled for up to about ten seconds.
			foreach (var runable in content.GetItems().OfType<INT.AppRoutine.Interfaces.IRunable>())
				runable.StartRun();
			ListView rows = All(content).OfType<ListView>().Single();
			for (int i = 0; i < 100 && rows.Items.Count == 0; i++)
				Thread.Sleep(100);

			Assert.Equal(3, rows.Columns.Count);
			Assert.Contains(rows.Items.Cast<ListViewItem>(), r => r.Text.Contains("/nonexistent/ghost.exe"));
		}
		finally { Registry.LocalMachine.DeleteSubKeyTree("Autoruns", false); }
	}

	[Fact]
	public void SidebarOpensGroupsAndSelectsPages()
	{
		var sidebar = new GroupListControl();
		sidebar.SetItems(groups.Value);
		PageGroup group = groups.Value[3];
		object opened = null;
		ScanPage selected = null;
		sidebar.SelectedChanged += (s, e) => opened = e.Item;
		group.PageSelected += (s, e) => selected = e.Page;

		Raise(group.Controls.OfType<Label>().Last(), "OnClick", EventArgs.Empty);
		Assert.Same(group, opened);
		// An opened group is 22 plus 18 per page high, for example 76 for three pages.
		Assert.Equal(22 + 18 * group.GetPages().Length, group.Height);

		// Clicking the first label is expected to select the group's last page, which
		// GetSelectedPage then returns as well.
		Raise(group.Controls.OfType<Label>().First(), "OnClick", EventArgs.Empty);
		Assert.Same(group.GetPages().Last(), selected);
		Assert.Same(selected, group.GetSelectedPage());
	}

	/// <summary>
	/// Reading Value throws UnauthorizedAccessException, and the control made for this tweak must
	/// come out disabled.
	/// </summary>
	private class UnreadableTweak : Interfaces.IBooleanTweaker
	{
		public string Name => "unreadable";
		public string Description => "";
		public bool Value { get => throw new UnauthorizedAccessException(); set { } }
	}

	[Fact]
	public void ControlIsDisabledWhereTheTweakDoesNotApply()
	{
		Assert.False(TweakControlFactory.CreateTweaker(new UnreadableTweak()).Enabled);
		// The extra arguments false, false disable even a readable tweak. With IsOnVista false,
		// GroupPolicy and a single true argument also give disabled controls, and with it true
		// GroupPolicy is enabled. The previous IsOnVista is restored in finally.
		Assert.False(TweakControlFactory.CreateTweaker(new MailTweakers.AccountChanes(), false, false).Enabled);
		bool onVista = Interfaces.VistaOnlyAttribute.IsOnVista;
		try
		{
			Interfaces.VistaOnlyAttribute.IsOnVista = false;
			Assert.False(TweakControlFactory.CreateTweaker(new SystemTools.GroupPolicy()).Enabled);
			Assert.False(TweakControlFactory.CreateTweaker(new MailTweakers.AccountChanes(), true).Enabled);
			Interfaces.VistaOnlyAttribute.IsOnVista = true;
			Assert.True(TweakControlFactory.CreateTweaker(new SystemTools.GroupPolicy()).Enabled);
		}
		finally { Interfaces.VistaOnlyAttribute.IsOnVista = onVista; }
	}
}
