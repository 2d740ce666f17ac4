/*
 * Builds one WinForms control per tweak object and wires it to the tweak in both directions,
 * choosing the kind of control from the interface the tweak implements. Read fills the control
 * from the tweak at once and leaves the same read in Tag for later refreshes. User edits go
 * through Write, which marks a change only when the setter returns. CreateList reuses
 * CreateTweaker for each launcher, and LauncherSets supplies those arrays.
 */
using System;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

using Interfaces;

/// <summary>
/// Makes the control that shows a tweak and changes it: a check box for a boolean tweak, a number field for an
/// interval, a choice per value for a select tweak, a path field for a folder tweak, a link for a launcher and a
/// list of links for a launcher set. Each control's Tag is an Action that reads the tweak's state again.
/// </summary>
public static class TweakControlFactory
{
	/// <summary>
	/// One ToolTip serves every control this factory makes.
	/// </summary>
	private static readonly ToolTip tips = new ToolTip();

	public static Control CreateTweaker(object tweak) => CreateTweaker(tweak, false, true);

	public static Control CreateTweaker(object tweak, bool vistaOnly) => CreateTweaker(tweak, vistaOnly, true);

	/// <param name="vistaOnly">the tweak applies to Vista only, as if its class had the VistaOnly attribute</param>
	/// <param name="enabled">false where the tweak does not apply to this system</param>
	public static Control CreateTweaker(object tweak, bool vistaOnly, bool enabled)
	{
		Control control;
		// Cases are tried in order, so a tweak that implements several of these interfaces gets
		// the first match. Anything that matches none of them must be an IProgramsLauncher array,
		// or the cast throws InvalidCastException.
		switch (tweak)
		{
			case IBooleanTweaker boolean: control = CreateCheckBox(boolean); break;
			case IIntervalSelecter interval: control = CreateInterval(interval); break;
			case ISelectTweaker select: control = CreateSelect(select); break;
			case IFolderTweaker folder: control = CreateFolder(folder); break;
			case IProgramsLauncher launcher: control = CreateLink(launcher); break;
			default: control = CreateList((IProgramsLauncher[])tweak); break;
		}
		// && binds tighter than ||. The control is disabled when enabled is false. It is also
		// disabled when the tweak is Vista-only and the system is not Vista; Vista-only means the
		// argument says so or the attribute sits on the tweak's own class, not inherited.
		if (!enabled || (vistaOnly || tweak.GetType().IsDefined(typeof(VistaOnlyAttribute), false)) && !VistaOnlyAttribute.IsOnVista)
			control.Enabled = false;
		return control;
	}

	/// <summary>Runs read; a tweak whose state cannot be read (registry not readable) leaves its control disabled.</summary>
	private static void Read(Control control, Action read)
	{
		// The closure is stored before it first runs, so callers can still cast Tag to Action and
		// read again after a failure. A failed read disables the control, and a later successful
		// read does not enable it again.
		control.Tag = (Action)(() =>
		{
			try { read(); }
			catch (Exception ex) { MessageDialog.LogException(ex); control.Enabled = false; }
		});
		((Action)control.Tag)();
	}

	/// <summary>Runs the user's change and marks it; a failed write is shown.</summary>
	private static void Write(Action write)
	{
		// ChangeTracker hears of the change only after the setter returns without throwing.
		try { write(); ChangeTracker.MarkChanged(); }
		catch (Exception ex) { MessageDialog.ShowError(ex.Message); }
	}

	private static Control CreateCheckBox(IBooleanTweaker tweak)
	{
		var box = new FlatCheckBox { Text = tweak.Name };
		tips.SetToolTip(box, tweak.Description);
		Read(box, () => box.Checked = tweak.Value);
		box.Click += (s, e) => Write(() => tweak.Value = box.Checked);
		return box;
	}

	private static Control CreateInterval(IIntervalSelecter tweak)
	{
		var panel = Labelled(tweak.Name, tweak.Description);
		var number = new NumericUpDown { Minimum = tweak.MinVal, Maximum = tweak.MaxVal, Increment = tweak.Step, Location = new Point(300, 0), Width = 80 };
		bool reading = false;
		// The reading flag stops ValueChanged from writing back the value just read. The clamp
		// keeps NumericUpDown from throwing on an out-of-range value: with MinVal 0, MaxVal 100
		// and a stored 250, it shows 100 without writing it.
		Read(panel, () => { reading = true; number.Value = Math.Max(tweak.MinVal, Math.Min(tweak.MaxVal, tweak.Value)); reading = false; });
		number.ValueChanged += (s, e) => { if (!reading) Write(() => tweak.Value = (int)number.Value); };
		panel.Controls.Add(number);
		return panel;
	}

	private static Control CreateSelect(ISelectTweaker tweak)
	{
		var panel = Labelled(tweak.Name, tweak.Description);
		IBooleanTweaker[] values = tweak.Values;
		// Buttons sit 20 pixels apart, starting at y 20 below the label, so three values give a
		// panel of 22 + 60 = 82. Each Tag holds that choice's own boolean tweak.
		var choices = values.Select((v, i) => new RadioButton { Text = v.Name, Location = new Point(12, 20 + 20 * i), AutoSize = true, Tag = v }).ToArray();
		panel.Height = 22 + 20 * values.Length;
		bool reading = false;
		// Checking a radio button unchecks its siblings, so if several values read true, the last
		// of them stays checked.
		Read(panel, () => { reading = true; foreach (RadioButton choice in choices) choice.Checked = ((IBooleanTweaker)choice.Tag).Value; reading = false; });
		foreach (RadioButton choice in choices)
			choice.CheckedChanged += (s, e) => { var c = (RadioButton)s; if (!reading && c.Checked) Write(() => ((IBooleanTweaker)c.Tag).Value = true); };
		panel.Controls.AddRange(choices);
		return panel;
	}

	private static Control CreateFolder(IFolderTweaker tweak)
	{
		var panel = Labelled(tweak.Name, tweak.Description);
		var path = new TextBox { Location = new Point(300, 0), Width = 250 };
		bool reading = false;
		Read(panel, () => { reading = true; path.Text = tweak.Value; reading = false; });
		// Each text change writes at once, so typing a path writes every partial path along the
		// way.
		path.TextChanged += (s, e) => { if (!reading) Write(() => tweak.Value = path.Text); };
		panel.Controls.Add(path);
		return panel;
	}

	private static Control CreateLink(IProgramsLauncher launcher)
	{
		var link = new LinkLabel { Text = launcher.Name, AutoSize = true, LinkColor = ProductSettings.TextColor };
		tips.SetToolTip(link, launcher.Description);
		link.LinkClicked += (s, e) =>
		{
			// Launch errors are shown, but nothing is marked as changed.
			try { launcher.Launch(); }
			catch (Exception ex) { MessageDialog.ShowError(ex.Message); }
		};
		return link;
	}

	private static Control CreateList(IProgramsLauncher[] launchers)
	{
		// One 20-pixel row per launcher, so an empty array gives a panel of height 0. Each row
		// goes through CreateTweaker with the default flags.
		var panel = new Panel { Size = new Size(600, 20 * launchers.Length) };
		for (int i = 0; i < launchers.Length; i++)
		{
			Control link = CreateTweaker(launchers[i]);
			link.Location = new Point(0, 20 * i);
			panel.Controls.Add(link);
		}
		return panel;
	}

	private static Panel Labelled(string name, string description)
	{
		// The label sits on the left, and the callers place their input at x 300 in this 600-by-24
		// panel.
		var panel = new Panel { Size = new Size(600, 24) };
		var label = new Label { Text = name, Location = new Point(0, 3), AutoSize = true };
		tips.SetToolTip(label, description);
		panel.Controls.Add(label);
		return panel;
	}
}

/// <summary>The launchers, one set per namespace, for the launcher page's sections.</summary>
public static class LauncherSets
{
	/// <summary>
	/// Each call builds new launcher instances.
	/// </summary>
	public static IProgramsLauncher[] GetSystemTools() => new IProgramsLauncher[]{
		new SystemTools.AutorizationManager(), new SystemTools.CertificationManager(), new SystemTools.ComputerManager(),
		new SystemTools.DefaultsApplications(), new SystemTools.DeviceManager(), new SystemTools.DirectXDiagnostic(),
		new SystemTools.DiskDefragmenter(), new SystemTools.DiskManagement(), new SystemTools.DriverVerificationManager(),
		new SystemTools.EventViever(), new SystemTools.FileServerManagement(), new SystemTools.FirewallManager(),
		new SystemTools.GroupPolicy(), new SystemTools.IndexingService(), new SystemTools.LocalUsersGroups(),
		new SystemTools.PerformanceMonitor(), new SystemTools.PolicyEditor(), new SystemTools.PrintManagement(),
		new SystemTools.PrivateCharacterEditor(), new SystemTools.RegistryEditor(), new SystemTools.RemovableStorage(),
		new SystemTools.SecurityCenter(), new SystemTools.SecurityManager(), new SystemTools.ServicesManager(),
		new SystemTools.SharedFolders(), new SystemTools.SystemRestore(), new SystemTools.TaskManager() };

	public static IProgramsLauncher[] GetRecentCleaners() => new IProgramsLauncher[]{
		new RecentCleaner.CleanDAFileMenu(), new RecentCleaner.CleanIEWebAddresses(), new RecentCleaner.CleanMPFileMenu(),
		new RecentCleaner.CleanRealPlayerFileMenu(), new RecentCleaner.CleanRecentDocumentList(), new RecentCleaner.CleanRecycleBin(),
		new RecentCleaner.CleanRunMenuItems(), new RecentCleaner.CleanTempFileMenu(), new RecentCleaner.CleanWinZipFileMenu(),
		new RecentCleaner.CleanWinZipSendTo(), new RecentCleaner.CleanWordPadFileMenu() };

	public static IProgramsLauncher[] GetSecurityLaunchers() => new IProgramsLauncher[]{
		new SecurityTweaks.FireWallPanell(), new SecurityTweaks.IEClearPasswordCash(), new SecurityTweaks.ResetWordSettings() };

	public static IProgramsLauncher[] GetProgramLaunchers() => new IProgramsLauncher[]{ new ProgramLauncher() };
}
