/*
 * Defines the program's page navigation: pages, sidebar groups of pages, titled sections of tweak
 * controls, and the scrolling list that stacks any of these panels. A ScanPage runs its
 * PageBuilder on first request and keeps the GroupListControl it returns. In a PageGroup, clicking
 * a page line selects that page and raises PageSelected. Clicking the group header is passed on as
 * the group's own Click, which the containing GroupListControl turns into expand/collapse logic
 * and a SelectedChanged event. GroupListControl.ShowCurrentData reaches each TweakSection, which
 * runs the Action stored in each control's Tag.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace INT.AppRoutine.Interfaces
{
	/// <summary>A page item that does its work when its page is opened through MainWindow.OpenItemByType.</summary>
	public interface IRunable
	{
		void StartRun();
	}
}

/// <summary>Builds a page's content the first time the page is shown.</summary>
public delegate GroupListControl PageBuilder();

public class PageSelectedEventArgs : EventArgs
{
	public PageSelectedEventArgs(ScanPage page) { Page = page; }
	public ScanPage Page { get; }
}

public class SidebarEventArgs : EventArgs
{
	public SidebarEventArgs(object item) { Item = item; }
	public object Item { get; }
}

/// <summary>One page of the program: its title, whether it needs administrator rights and the navigation type of its panel.</summary>
public class ScanPage
{
	/// <summary>
	/// Called only from GetContent, and only while no content has been cached.
	/// </summary>
	private readonly PageBuilder builder;
	private readonly Type pageType;
	private readonly string title;
	private readonly bool admin;
	private GroupListControl content;

	public ScanPage(PageBuilder builder, Type pageType, string title, string description) : this(builder, pageType, title, description, false) { }
	public ScanPage(PageBuilder builder, string title, string description) : this(builder, null, title, description, false) { }
	public ScanPage(PageBuilder builder, string title, string description, bool admin) : this(builder, null, title, description, admin) { }

	public ScanPage(PageBuilder builder, Type pageType, string title, string description, bool admin)
	{
		this.builder = builder;
		this.pageType = pageType;
		this.title = title;
		this.admin = admin;
	}

	/// <summary>
	/// The first call runs the builder and caches its result, so later calls return the same
	/// control. If the builder returns null, nothing is cached and the next call runs it again.
	/// </summary>
	public GroupListControl GetContent() => content ?? (content = builder());
	public bool RequiresAdmin() => admin;
	public string GetTitle() => title;
	/// <summary>
	/// Null for pages made with the overloads that take no type.
	/// </summary>
	public Type GetPageType() => pageType;
}

/// <summary>The program's panel look: its colours.</summary>
public class StyledPanel : Panel
{
	public StyledPanel()
	{
		BackColor = ProductSettings.PanelBackColor;
		ForeColor = ProductSettings.TextColor;
		// Docking to the top lets list containers stack these panels vertically.
		Dock = DockStyle.Top;
	}
}

/// <summary>A sidebar entry: the group's title and, when expanded, a line per page.</summary>
public class PageGroup : StyledPanel
{
	private readonly ScanPage[] pages;
	private readonly Label[] lines;
	private ScanPage selected;
	private bool expanded;
	/// <summary>
	/// Starts true, so no line is dimmed until SetElevated(false) is called.
	/// </summary>
	private bool elevated = true;

	public event EventHandler<PageSelectedEventArgs> PageSelected;

	public PageGroup(string title, string description, ScanPage[] pages)
	{
		this.pages = pages;
		// Null when the group has no pages.
		selected = pages.FirstOrDefault();
		// Each line's Tag holds its ScanPage, so the click handler and MarkSelected can find the
		// page from the label.
		lines = pages.Select(p => new Label { Text = p.GetTitle(), Dock = DockStyle.Top, Height = 18, Padding = new Padding(14, 0, 0, 0), Tag = p }).ToArray();
		// Top docking places the last added control highest. Adding the lines in reverse keeps the
		// pages in array order, and adding the header last puts it above them.
		foreach (Label line in lines.Reverse())
		{
			line.Click += (s, e) => SelectPage((ScanPage)((Control)s).Tag);
			Controls.Add(line);
		}
		var header = new Label { Text = title, Dock = DockStyle.Top, Height = 22, Font = new Font(Font, FontStyle.Bold), BackColor = ProductSettings.DarkPanelColor, BorderStyle = BorderStyle.FixedSingle };
		// Raising the group's own Click lets the owning GroupListControl, which subscribes in
		// SetItems, handle header clicks.
		header.Click += (s, e) => OnClick(e);
		Controls.Add(header);
		Collapse();
	}

	public ScanPage[] GetPages() => pages;
	public ScanPage GetSelectedPage() => selected;

	public void MarkSelected(ScanPage page)
	{
		selected = page;
		// The selected line gets the selection colour. Otherwise, an admin-only page is muted when
		// not elevated, and every other line uses the normal text colour.
		foreach (Label line in lines)
			line.ForeColor = line.Tag == page ? ProductSettings.SelectionColor
				: !elevated && ((ScanPage)line.Tag).RequiresAdmin() ? ProductSettings.MutedTextColor : ProductSettings.TextColor;
	}

	/// <summary>
	/// Only this group is expanded here. The GroupListControl's own selection and the other groups'
	/// state are not changed by this path.
	/// </summary>
	public void SelectPage(ScanPage page)
	{
		MarkSelected(page);
		Expand();
		PageSelected?.Invoke(this, new PageSelectedEventArgs(page));
	}

	/// <summary>Pages that need administrator rights are shown dimmed when the program runs without them.</summary>
	public void SetElevated(bool isAdministrator)
	{
		elevated = isAdministrator;
		// Recolours the lines while keeping the current selection.
		MarkSelected(selected);
	}

	public bool IsExpanded() => expanded;

	public void Expand()
	{
		expanded = true;
		// Header of 22 plus 18 per line, matching the label heights; for example, 3 pages give 22
		// + 54 = 76.
		Height = 22 + 18 * pages.Length;
	}

	public void Collapse()
	{
		expanded = false;
		Height = 22;
	}
}

/// <summary>A titled list of the controls TweakControlFactory makes.</summary>
public class TweakSection : StyledPanel
{
	public TweakSection(string title, params Control[] controls) : this(title, null, true, controls) { }
	public TweakSection(string title, Icon icon, params Control[] controls) : this(title, icon, true, controls) { }

	/// <param name="enabled">false where the section's tweaks do not apply to this system (the Vista-only sections)</param>
	public TweakSection(string title, Icon icon, bool enabled, params Control[] controls)
	{
		// With an icon, a left padding of 20 keeps the text clear of the image.
		var header = new Label { Text = title, Image = icon?.ToBitmap(), ImageAlign = ContentAlignment.MiddleLeft, TextAlign = ContentAlignment.MiddleLeft,
			Padding = new Padding(icon == null ? 0 : 20, 0, 0, 0), Location = new Point(4, 2), Size = new Size(600, 20), Font = new Font(Font, FontStyle.Bold) };
		Controls.Add(header);
		// Controls start below the header, which spans 2 to 22, and are spaced 4 apart. For
		// example, two controls of height 20 sit at 26 and 50, so y ends at 74 and Height becomes
		// 80.
		int y = 26;
		foreach (Control control in controls)
		{
			control.Location = new Point(12, y);
			y += control.Height + 4;
			Controls.Add(control);
		}
		Height = y + 6;
		// A disabled section disables all of its child controls as well.
		Enabled = enabled;
	}

	/// <summary>Reads every tweak's state again.</summary>
	public void ShowCurrentData()
	{
		// Controls without an Action in their Tag, such as the header, are skipped.
		foreach (Control control in Controls)
			(control.Tag as Action)?.Invoke();
	}
}

/// <summary>
/// A vertical list of StyledPanels: a page's sections, or (in MainWindow's sidebar) the page groups.
/// </summary>
public class GroupListControl : UserControl
{
	private readonly Label header = new Label { Dock = DockStyle.Top, Height = 24, Visible = false };
	private readonly Panel body = new Panel { Dock = DockStyle.Fill, AutoScroll = true };
	private StyledPanel[] items = new StyledPanel[0];
	private StyledPanel selected;

	public event EventHandler<SidebarEventArgs> SelectedChanged;

	/// <summary>Sidebar: groups open and close by themselves rather than one at a time.</summary>
	public bool Autonomous { get; set; }
	public bool NotificationVisible { get; set; }
	/// <summary>
	/// When true, clicking the already selected, expanded group again collapses it; otherwise that
	/// click does nothing.
	/// </summary>
	public bool AllowDeselect { get; set; }
	public bool ShowHeader { get => header.Visible; set => header.Visible = value; }
	public string HeaderText { get => header.Text; set => header.Text = value; }

	public GroupListControl()
	{
		// The Fill body is added before the Top header, so the header is docked first and the body
		// takes the remaining space.
		Controls.Add(body);
		Controls.Add(header);
	}

	public GroupListControl(string headerText, params StyledPanel[] items) : this(headerText, false, items) { }

	public GroupListControl(string headerText, bool showHeader, params StyledPanel[] items) : this()
	{
		HeaderText = headerText;
		ShowHeader = showHeader;
		SetItems(items);
	}

	public StyledPanel[] GetItems() => items;

	public void SetItems(params StyledPanel[] items)
	{
		// Each item's Click leads to Select; for a PageGroup, that click comes from its header.
		this.items = items;
		foreach (StyledPanel item in items)
			item.Click += (s, e) => Select((StyledPanel)s);
		Draw();
	}

	private void Select(StyledPanel item)
	{
		var group = item as PageGroup;
		// Clicking the selected group while it is open raises no event.
		if (item == selected && group != null && group.IsExpanded())
		{
			if (AllowDeselect)
				group.Collapse();
			return;
		}
		selected = item;
		// Unless Autonomous is set, all groups are collapsed first, so only the clicked group
		// stays open.
		if (!Autonomous)
			foreach (PageGroup other in items.OfType<PageGroup>())
				other.Collapse();
		group?.Expand();
		SelectedChanged?.Invoke(this, new SidebarEventArgs(item));
	}

	public void Draw()
	{
		body.SuspendLayout();
		body.Controls.Clear();
		// Added in reverse so that, under top docking, the first item appears at the top.
		foreach (StyledPanel item in items.Reverse())
			body.Controls.Add(item);
		body.ResumeLayout();
	}

	public void Initialize()
	{
		BackColor = ProductSettings.PanelBackColor;
		Draw();
	}

	public void ShowCurrentData()
	{
		// Only TweakSection items are refreshed; other panels are skipped.
		foreach (TweakSection section in items.OfType<TweakSection>())
			section.ShowCurrentData();
	}
}
