/*
 * Builds MainWindow with a StatusForm, shows it and pumps messages once, then calls its private
 * handlers by reflection as its controls would. Dialogs are answered from Application.Idle, which
 * runs while their modal loop waits. Pending changes are forced through ChangeTracker's private
 * static field, and AppRegistry values that tests change are written back in finally blocks.
 * Start-up tests run Program.Main on an STA thread, one of them in a separate application domain.
 */
using System;
using System.Drawing;
using System.Linq;
using System.Reflection;
using System.Threading;
using System.Windows.Forms;
using Microsoft.Win32;
using Xunit;

// The main window's own jobs as Program and MainWindow join them: tray, exit check, size memory, resize grip,
// navigation by type, platform notice.
public class MainWindowTests
{
	/// <summary>
	/// Static is included so the same flags also reach ChangeTracker.changed and
	/// PageNavigator.NeedLoadPage.
	/// </summary>
	private const BindingFlags Private = BindingFlags.Instance | BindingFlags.Static | BindingFlags.NonPublic;

	/// <summary>
	/// Looks the field up on the runtime type, so private fields declared only on a base class are
	/// not found.
	/// </summary>
	private static object Field(object target, string name) => target.GetType().GetField(name, Private).GetValue(target);

	private static void Call(object target, string name, params object[] args) =>
		target.GetType().GetMethod(name, Private).Invoke(target, args);

	private static MainWindow Start()
	{
		var form = new MainWindow(new StatusForm());
		form.Show();
		Application.DoEvents();
		return form;
	}

	/// <summary>Runs Program.Main on its own STA thread, as a start does; when the thread ends, Mono frees the
	/// single-instance mutex that Main leaves owned, so that the next start passes its check.</summary>
	private static void RunMain()
	{
		// Program is found by name in MainWindow's assembly, and Main is invoked with no
		// arguments.
		var thread = new Thread(() => typeof(MainWindow).Assembly.GetType("Program").GetMethod("Main", Private).Invoke(null, null));
		thread.SetApartmentState(ApartmentState.STA);
		thread.Start();
		thread.Join();
	}

	/// <summary>
	/// The flag is static and outlives the test, so tests that set it to true set it back in
	/// finally.
	/// </summary>
	private static void Pending(bool changed) => typeof(ChangeTracker).GetField("changed", Private).SetValue(null, changed);

	/// <summary>Runs action; every dialog of type T that opens meanwhile is answered with result. Gives the number answered.</summary>
	private static int Answering<T>(DialogResult result, Action action) where T : Form
	{
		int answered = 0;
		// Each modal T open when the loop goes idle gets result. ToArray copies the list first,
		// since setting DialogResult closes the dialog and changes OpenForms.
		EventHandler idle = (s, e) =>
		{
			foreach (T dialog in Application.OpenForms.OfType<T>().Where(f => f.Modal).ToArray())
			{
				answered++;
				dialog.DialogResult = result;
			}
		};
		Application.Idle += idle;
		try { action(); }
		finally { Application.Idle -= idle; }
		return answered;
	}

	[Fact]
	public void MinimizeHidesToTrayAndEachWayBringsItBack()
	{
		Pending(false);
		MainWindow form = Start();
		var icon = (NotifyIcon)Field(form, "notifyIcon");
		var status = (SidebarPanel)Field(form, "statusPanel");
		ToolStripItem restore = icon.ContextMenuStrip.Items[0], exit = icon.ContextMenuStrip.Items[1];

		// Minimizing hides the window and shows the tray icon. The status panel is expected to
		// move into some other form, which stays visible.
		Call(form, "OnMinimizeBoxClick", form, EventArgs.Empty);
		Assert.False(form.Visible);
		Assert.True(icon.Visible);
		Assert.NotSame(form, status.FindForm());
		Assert.True(status.FindForm().Visible);

		// The panel's only link label restores the window and brings the panel back into it.
		LinkLabel action = status.Controls.OfType<LinkLabel>().Single();
		Call(action, "OnLinkClicked", new LinkLabelLinkClickedEventArgs(action.Links[0]));
		Assert.True(form.Visible);
		Assert.False(icon.Visible);
		Assert.Same(form, status.FindForm());

		// The tray menu's first item and a double click on the icon are each checked to give a
		// visible window in the Normal state.
		foreach (Action back in new Action[] { restore.PerformClick, () => Call(form, "OnDisplayDoubleClick", icon, EventArgs.Empty) })
		{
			Call(form, "OnMinimizeBoxClick", form, EventArgs.Empty);
			back();
			Assert.True(form.Visible);
			Assert.Equal(FormWindowState.Normal, form.WindowState);
		}

		Call(form, "OnMinimizeBoxClick", form, EventArgs.Empty);
		// With no pending changes, the tray's second item disposes the window without asking.
		exit.PerformClick();
		Assert.True(form.IsDisposed);
	}

	[Fact]
	public void ExitWithPendingChangesAsksFirst()
	{
		MainWindow form = Start();
		var icon = (NotifyIcon)Field(form, "notifyIcon");
		Pending(true);
		try
		{
			Call(form, "OnMinimizeBoxClick", form, EventArgs.Empty);
			// Exit asks exactly once, and Cancel leaves the window open and undisposed. OK through
			// CheckAndClose then disposes it.
			Assert.Equal(1, Answering<ConfirmExitForm>(DialogResult.Cancel, icon.ContextMenuStrip.Items[1].PerformClick));
			Assert.True(form.Visible);
			Assert.False(form.IsDisposed);

			Assert.Equal(1, Answering<ConfirmExitForm>(DialogResult.OK, () => Call(form, "CheckAndClose", form, EventArgs.Empty)));
			Assert.True(form.IsDisposed);
		}
		finally { Pending(false); }
	}

	[Fact]
	public void ExitWithoutChangesClosesWithoutAsking()
	{
		Pending(false);
		MainWindow form = Start();
		// Zero answered dialogs shows that no ConfirmExitForm opened.
		Assert.Equal(0, Answering<ConfirmExitForm>(DialogResult.Cancel, () => Call(form, "CheckAndClose", form, EventArgs.Empty)));
		Assert.True(form.IsDisposed);
	}

	[Fact]
	public void ClosingSavesSizeAndStatusPanelStateForTheNextStart()
	{
		Pending(false);
		MainWindow form = Start();
		var status = (SidebarPanel)Field(form, "statusPanel");
		try
		{
			form.Size = new Size(900, 600);
			// Clicking the panel's plain label, not its link, changes its height. That height and
			// 900 by 600 are expected back in the next window.
			Call(status.Controls.OfType<Label>().Single(l => !(l is LinkLabel)), "OnClick", EventArgs.Empty);
			int folded = status.Height;
			Call(form, "CheckAndClose", form, EventArgs.Empty);

			MainWindow next = Start();
			Assert.Equal(new Size(900, 600), next.Size);
			Assert.Equal(folded, ((SidebarPanel)Field(next, "statusPanel")).Height);
			Call(next, "CheckAndClose", next, EventArgs.Empty);
		}
		finally
		{
			// 746 by 439 and state 0 are written back because the other tests assume that size and
			// panel state at start.
			AppRegistry.Write("Width", 746);
			AppRegistry.Write("Height", 439);
			AppRegistry.Write(ProductSettings.GetStateKey(), 0);
		}
	}

	[Fact]
	public void ResizeGripFollowsThePointerButNeverBelowTheMinimum()
	{
		MainWindow form = Start();
		var grip = new MouseEventArgs(MouseButtons.Left, 0, 0, 0, 0);

		// With the window's corner at the pointer, the grip asks for a size near zero, which is
		// held at the minimum of 746 by 439.
		form.Location = Control.MousePosition;
		Call(form, "OnResizeBoxMouseMove", form, grip);
		Assert.Equal(new Size(746, 439), form.Size);

		// Placing the window 800 by 500 above and left of the pointer gives exactly that size. A
		// move with no button held leaves it unchanged.
		form.Location = Control.MousePosition - new Size(800, 500);
		Call(form, "OnResizeBoxMouseMove", form, grip);
		Assert.Equal(new Size(800, 500), form.Size);
		Call(form, "OnResizeBoxMouseMove", form, new MouseEventArgs(MouseButtons.None, 0, 0, 0, 0));
		Assert.Equal(new Size(800, 500), form.Size);
		form.Dispose();
	}

	[Fact]
	public void NavigationByTypeSelectsThePageAndStartsItsScan()
	{
		// NeedLoadPage is cleared first so that a value left by an earlier test does not carry
		// into this start.
		typeof(PageNavigator).GetField("NeedLoadPage", Private).SetValue(null, null);
		// A run entry pointing at a missing file gives the autoruns scan a row to look for. The
		// key is deleted in finally.
		Registry.LocalMachine.CreateSubKey("Autoruns").SetValue("ghost", "/nonexistent/ghost.exe");
		MainWindow form = Start();
		try
		{
			PageNavigator.Open(typeof(AutorunsScanPanel));
			PageGroup group = ((GroupListControl)Field(form, "sidePanel")).GetItems().OfType<PageGroup>()
				.Single(g => g.GetPages().Any(p => p.GetPageType() == typeof(AutorunsScanPanel)));
			ScanPage page = group.GetSelectedPage();
			Assert.Equal(typeof(AutorunsScanPanel), page.GetPageType());
			Assert.Contains(page.GetContent(), ((Control)Field(form, "contentPanel")).Controls.Cast<Control>());

			ListView rows = page.GetContent().GetItems().Single().Controls.OfType<ListView>().Single();
			// The rows arrive later, so this pumps messages for up to 100 rounds of 100 ms, about
			// ten seconds.
			for (int i = 0; i < 100 && rows.Items.Count == 0; i++)
			{
				Thread.Sleep(100);
				Application.DoEvents();
			}
			Assert.Contains(rows.Items.Cast<ListViewItem>(), r => r.Text.Contains("/nonexistent/ghost.exe"));
		}
		finally
		{
			Registry.LocalMachine.DeleteSubKeyTree("Autoruns", false);
			form.Dispose();
		}
	}

	/// <summary>Program.Main in an application domain of its own, so that the start is as cold as a real one.</summary>
	public class ColdStart : MarshalByRefObject
	{
		/// <summary>Gives the forms open when the main window first shows (or a dialog first opens), then closes them.</summary>
		public string[] Run()
		{
			string[] open = null;
			Application.Idle += (s, e) =>
			{
				Form[] forms = Application.OpenForms.Cast<Form>().ToArray();
				// && binds tighter than ||, so this fires the first time the main window is
				// visible or whenever any modal form is open. The names are recorded once, and
				// every open form is closed, newest first.
				if (open == null && forms.OfType<MainWindow>().Any(f => f.Visible) || forms.Any(f => f.Modal))
				{
					open = open ?? forms.Select(f => f.GetType().Name).ToArray();
					foreach (Form form in forms.Reverse())
						form.Close();
				}
			};
			RunMain();
			return open;
		}
	}

	[Fact]
	public void StartClosesTheSplashAndLeavesTheMainWindowAlone()
	{
		// A fresh domain gives Main cold static state. ColdStart is created inside it and used
		// through a proxy, since it derives from MarshalByRefObject. Only MainWindow may be open
		// when it first shows.
		AppDomain domain = AppDomain.CreateDomain("start", null, AppDomain.CurrentDomain.SetupInformation);
		var start = (ColdStart)domain.CreateInstanceAndUnwrap(typeof(ColdStart).Assembly.FullName, typeof(ColdStart).FullName);
		Assert.Equal(new[] { nameof(MainWindow) }, start.Run());
		AppDomain.Unload(domain);
	}

	[Fact]
	public void MainWindowThatFailsToOpenIsReportedAndTheSplashEnds()
	{
		// Empty Init arguments and a stored Width of "wide" make the main window fail to open. The
		// single dialog, answered No, reports that failure, and no StatusForm may remain
		// afterwards.
		AppRegistry.Init("", "", Guid.Empty);
		AppRegistry.Write("Width", "wide");
		try
		{
			Assert.Equal(1, Answering<Form>(DialogResult.No, RunMain));
			Assert.Empty(Application.OpenForms.OfType<StatusForm>());
		}
		finally { AppRegistry.Write("Width", 746); }
	}

	[Fact]
	public void PlatformNoticeCancelEndsTheStart()
	{
		// This runs only off Vista. With ShowPlatformNotice on, Cancel on UpdateNoticeDialog must
		// end Main before any MainWindow opens, which watch would record.
		Assert.False(Platform.IsVista());
		ProductSettings.ShowPlatformNotice = true;
		bool windowOpened = false;
		EventHandler watch = (s, e) =>
		{
			foreach (MainWindow main in Application.OpenForms.OfType<MainWindow>().ToArray())
			{
				windowOpened = true;
				main.Close();
			}
		};
		Application.Idle += watch;
		try
		{
			Assert.Equal(1, Answering<UpdateNoticeDialog>(DialogResult.Cancel, RunMain));
			Assert.False(windowOpened);
		}
		finally
		{
			Application.Idle -= watch;
			ProductSettings.ShowPlatformNotice = false;
		}
	}
}
