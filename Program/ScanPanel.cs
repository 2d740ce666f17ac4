using System;
using System.Windows.Forms;

using INT.AppRoutine.Interfaces;

/// <summary>
/// A scanner page: StartRun starts its registry scanner in the background, the scanner's status shows above,
/// each PageEntry it reports becomes a row (columns and headers from the entry, its tool tip and context menu).
/// Its Scan link opens the page through PageNavigator, which MainWindow.OpenItemByType answers by starting it.
/// </summary>
public class ScanPanel : StyledPanel, IRunable
{
	private readonly IEventSource<PageEntry> scanner;
	private readonly Label status = new Label { Dock = DockStyle.Top, Height = 20 };
	private readonly ListView list = new ListView { Dock = DockStyle.Fill, View = View.Details, FullRowSelect = true, ShowItemToolTips = true };

	public ScanPanel(IEventSource<PageEntry> scanner)
	{
		this.scanner = scanner;
		Height = 320;
		var scan = new LinkLabel { Text = "Scan", Dock = DockStyle.Right, AutoSize = true, LinkColor = ProductSettings.TextColor };
		scan.LinkClicked += (s, e) => PageNavigator.Open(GetType());
		status.Controls.Add(scan);
		Controls.Add(list);
		Controls.Add(status);
		scanner.ItemsChanged += (s, e) => OnUi(() => AddRow(e));
		scanner.StatusChanged += (s, e) => OnUi(() => status.Text = scanner.Status);
		scanner.Closed += (s, e) => OnUi(() => status.Text = scanner.Status);
		list.MouseUp += (s, e) =>
		{
			if (e.Button == MouseButtons.Right && list.SelectedItems.Count > 0)
				((IListItem)list.SelectedItems[0].Tag).ContextMenu.Show(list, e.Location);
		};
	}

	public void StartRun()
	{
		if (scanner.IsRunning)
			return;
		list.Items.Clear();
		scanner.Start(true);
	}

	private void AddRow(IListItem entry)
	{
		if (list.Columns.Count == 0)
			list.Columns.AddRange(entry.GetColumnHeaders());
		list.Items.Add(new ListViewItem(entry.GetSubItemTexts()) { Tag = entry, ToolTipText = entry.ToolTip });
	}

	private void OnUi(Action action)
	{
		if (InvokeRequired)
			BeginInvoke(action);
		else
			action();
	}
}

// The scanner pages of the first page group; each type is the page's navigation key (MainWindow.OpenItemByType).
public sealed class RegistryScanPanel : ScanPanel { public RegistryScanPanel() : base(new RegistryScanner()) { } }
public sealed class AutorunsScanPanel : ScanPanel { public AutorunsScanPanel() : base(new RegistryPathScanner()) { } }
public sealed class InternetExplorerScanPanel : ScanPanel { public InternetExplorerScanPanel() : base(new RegistryKeyScanner()) { } }
public sealed class FileAssociationScanPanel : ScanPanel { public FileAssociationScanPanel() : base(new RegistryValueFixer()) { } }
