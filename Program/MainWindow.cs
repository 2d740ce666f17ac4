/*
 * The main window: a side panel of page groups from PageCatalog, a content panel that shows the
 * selected page, and a tray icon that stands in for the window while it is minimized. The
 * constructor starts SetTable on a background thread, restores the saved size and builds and wires
 * the pages. Type-based navigation through PageNavigator waits until OnShown calls its Initialize.
 * LoadPage, OnPageSelected, OnSidePanelSelectedChanged and InitializeGroups all compare against
 * currentPage. Closing goes through CheckAndClose, which asks for confirmation when ChangeTracker
 * reports changes, and MainForm_Closed saves size, status and settings.
 */
using System;
using System.Windows.Forms;
using System.Drawing;
using System.IO;
using System.ComponentModel;
using System.Threading;

using Microsoft.Win32;

public sealed partial class MainWindow : BaseForm
{
    /// <summary>
    /// Shown in the tray only between OnMinimizeBoxClick and a restore or close, which set Visible
    /// back to false.
    /// </summary>
    private readonly NotifyIcon notifyIcon = new NotifyIcon();

    /// <summary>
    /// Null until the first LoadPage; LoadPage uses it to skip reloading the page already shown.
    /// </summary>
    private ScanPage currentPage;
    /// <summary>
    /// A background thread, so it does not keep the process alive if the window closes before
    /// SetTable finishes.
    /// </summary>
    private readonly Thread tableCreationThread;

    /// <summary>
    /// True from construction until the Closing event, which clears it without checking whether the
    /// close was cancelled.
    /// </summary>
    public bool IsActive;

    public MainWindow(StatusForm statusForm)
    {
        InitializeComponent();
        IsActive = true;

        // SetTable.Start catches and logs its own exceptions, so a failure leaves SetTable.Table
        // null instead of ending the process.
        tableCreationThread = new Thread(() => SetTable.Start());
        tableCreationThread.IsBackground = true;
        tableCreationThread.Start();

        BackColor = ProductSettings.PanelBackColor;
        ForeColor = ProductSettings.TextColor;

        // With VersionMajor 1, VersionMinor 2 and VersionBuild 3 the middle of the title reads
        // "(1.2.3)".
        Text = string.Format("{0} ({1}.{2}.{3}) [{4}]", Language.AppTittle, ProductSettings.VersionMajor, ProductSettings.VersionMinor, ProductSettings.VersionBuild, Language.StatusUnchangedStr);
        // The defaults of 746 by 439 match the minimum size enforced in OnResizeBoxMouseMove;
        // WindowHelper.Register later shrinks this to the screen's working area.
        Size = new Size(AppRegistry.Read<int>("Width", 746), AppRegistry.Read<int>("Height", 439));

        MessageDialog.CurrentDialog = this;

        minimizeBox.Visible = true;
        minimizeBox.Click += new EventHandler(OnMinimizeBoxClick);
        maximizeBox.Visible = false;

        ConfigClick += new EventHandler(OnConfigClick);

        if (ProductSettings.IsDarkTheme || ProductSettings.IsCompactMode)
            maximizeBox.Visible = false;

        // MainForm_Closed writes this same settings file back with SettingsStore.Save.
        SettingsStore.Load(ProductSettings.SettingsFileName);
        statusPanel.LoadState(ProductSettings.GetStateKey());
        statusPanel.CaptionColor = ProductSettings.TextColor;
        statusPanel.BackColor = ProductSettings.PanelBackColor;
        statusPanel.ForeColor = ProductSettings.TextColor;
        ThemeManager.Register(statusPanel);

        Closing += new CancelEventHandler(MainForm_Closing);
        Closed += new EventHandler(MainForm_Closed);
        Shown += new EventHandler(OnShown);

        // Loads the start page before the side panel's SelectedChanged handler is attached, so
        // filling the panel here cannot trigger OnSidePanelSelectedChanged.
        LoadGroups(PageCatalog.BuildPages(statusForm));
        sidePanel.SelectedChanged += new EventHandler<SidebarEventArgs>(OnSidePanelSelectedChanged);
        sidePanel.Autonomous = true;
        sidePanel.AllowDeselect = false;
        // Example: a saved size of 2000 by 1200 on a working area of 1920 by 1040 becomes 1920 by
        // 1040.
        WindowHelper.Register(this);
        // Needs the side panel items set by LoadGroups, because it casts them to PageGroup and
        // reads the first one.
        InitializeGroups();
        // The handler receives the requested page Type as its sender.
        PageNavigator.NeedLoadPage += new EventHandler(OnAddEvent_NeedLoadPage);
        notifyIcon_Init();

        statusPanel.ActionClick += new EventHandler(OnStatusPanelClick);

        if (ProductSettings.IsDarkTheme)
            resizeBox.Image = ResourceImages.LoadBitmap("resize_dark");
        else
            resizeBox.Image = ResourceImages.LoadBitmap("resize_light");

        resizeBox.MouseMove += new MouseEventHandler(OnResizeBoxMouseMove);
    }

    private void MainForm_Closing(object sender, CancelEventArgs e) => IsActive = false;

    private void OnStatusPanelClick(object sender, EventArgs e) => OnRestoreFromNotify(this, EventArgs.Empty);
    
    /// <summary>
    /// Builds the tray icon's menu; if the bold font cannot be made, the error is logged and the
    /// menu is still attached.
    /// </summary>
    private void notifyIcon_Init()
    {
        notifyIcon.Icon = Icon;
        notifyIcon.Text = ProductSettings.ProductName;
        notifyIcon.DoubleClick += new EventHandler(OnDisplayDoubleClick);

        var menu = new ContextMenuStrip();
        var MenuItem_RestoreFromNotify = new ToolStripMenuItem("Restore", null, OnRestoreFromNotify);
        
        try { MenuItem_RestoreFromNotify.Font = new Font(MenuItem_RestoreFromNotify.Font, FontStyle.Bold); } catch(Exception ex) { MessageDialog.LogException(ex); }

        var MenuItem_Exit = new ToolStripMenuItem("Exit", null, OnExitToolStripMenuItemClick);
        menu.Items.AddRange(new ToolStripItem[] { MenuItem_RestoreFromNotify, MenuItem_Exit });

        notifyIcon.ContextMenuStrip = menu;
    }

    #region MinimizeBox_Click
    /// <summary>
    /// Shows the tray icon before hiding the window so the program keeps a visible entry;
    /// BeginMinimize and EndMinimize bracket the state change.
    /// </summary>
    private void OnMinimizeBoxClick(object sender, EventArgs e)
    {
        notifyIcon.Visible = true;

        statusPanel.BeginMinimize();

        WindowState = FormWindowState.Minimized;
        Hide();

        statusPanel.EndMinimize();
    }
    #endregion

    #region NotifyIcon_ShowBackAndSoOn
    /// <summary>
    /// With pending changes, the window is shown again and CheckAndClose asks for confirmation;
    /// otherwise the window closes directly without the restart step that CheckAndClose runs.
    /// </summary>
    private void OnExitToolStripMenuItemClick(object sender, EventArgs e)
    {
        if (ChangeTracker.HasPendingChanges())
        {
            Show();
            CheckAndClose(sender, e);
            return;
        }

        Close();
    }

    private void OnDisplayDoubleClick(object sender, EventArgs e) => OnRestoreFromNotify(sender, e);

    /// <summary>
    /// Reverses OnMinimizeBoxClick: hides the tray icon, shows and activates the window in normal
    /// state, then restores the status panel.
    /// </summary>
    private void OnRestoreFromNotify(object sender, EventArgs e)
    {
        notifyIcon.Visible = false;
        Show();

        WindowState = FormWindowState.Normal;
        Activate();

        statusPanel.RestoreState();
    }
    #endregion

    private void OnShown(object sender, EventArgs e)
    {
        Activate();
        ScanSettings.Initialize();

        // Delivers any PageNavigator.Open request made before the window was shown, through
        // NeedLoadPage to OpenItemByType.
        PageNavigator.Initialize();

        loadingBar.StartAnimation();
        Refresh();
    }

    /// <summary>
    /// Loads the group's selected page only when the group has pages and its first page is not
    /// current; with pages [A, B] and A current, nothing is loaded.
    /// </summary>
    private void OnSidePanelSelectedChanged(object sender, SidebarEventArgs e)
    {
        var group = (PageGroup)e.Item;

        if (group.GetPages() != null && group.GetPages().Length > 0 && currentPage != group.GetPages()[0])
            LoadPage(group.GetSelectedPage());
    }

    /// <summary>
    /// Swaps the content panel's single child for the page's content. currentPage is set before
    /// Initialize and ShowCurrentData, so if those throw it already points at the new page. The
    /// admin dialog appears after the page is shown and leaves it loaded. Exception messages
    /// containing "Page load error" are only logged; others are shown.
    /// </summary>
    private void LoadPage(ScanPage page)
    {
        try
        {
            if (currentPage == page)
                return;

            GroupListControl content = page.GetContent();
            contentPanel.Controls.Clear();
            content.Size = contentPanel.Size;
            content.Location = new Point(0, 0);
            content.Dock = DockStyle.Fill;
            contentPanel.Controls.Add(content);

            currentPage = page;
            content.Initialize();
            content.ShowCurrentData();

            if (page.RequiresAdmin() && !SystemHelper.IsAdministrator())
                using (AccessDeniedForm dialog = new AccessDeniedForm(page.GetTitle())) dialog.ShowDialog();
        }
        catch (Exception ex)
        {
            if (ex.Message.Contains("Page load error"))
                MessageDialog.WriteLog("Page load error");
            else
                MessageDialog.ShowError(ex.Message);
        }
    }

    /// <summary>
    /// Searches only the first group and returns its first page that does not require admin rights,
    /// or null when every page there does.
    /// </summary>
    private static ScanPage FindFirstPage(params PageGroup[] groups)
    {
        foreach (ScanPage page in groups[0].GetPages())
        {
            if (!page.RequiresAdmin())
                return page;
        }

        return null;
    }

    /// <summary>
    /// Loads and marks the start page in the first group before subscribing to PageSelected on
    /// every group and handing the groups to the side panel.
    /// </summary>
    private void LoadGroups(params PageGroup[] groups)
    {
        ScanPage page = FindFirstPage(groups);
        LoadPage(page);
        groups[0].MarkSelected(page);

        foreach (PageGroup group in groups)
            group.PageSelected += new EventHandler<PageSelectedEventArgs>(OnPageSelected);

        sidePanel.SetItems(groups);
    }

    /// <summary>
    /// Passes the admin status to every group and expands the first group when the current page is
    /// not its first page, for example after FindFirstPage skipped an admin-only first page.
    /// </summary>
    private void InitializeGroups()
    {
        foreach (StyledPanel item in sidePanel.GetItems())
            ((PageGroup)item).SetElevated(SystemHelper.IsAdministrator());

        var firstGroup = (PageGroup)sidePanel.GetItems()[0];

        if (currentPage != firstGroup.GetPages()[0])
        {
            firstGroup.Expand();
            sidePanel.Draw();
        }
    }

    private void OnPageSelected(object sender, PageSelectedEventArgs e)
    {
        if (e.Page != currentPage)
            LoadPage(e.Page);
    }

    /// <summary>
    /// Saves the window size, closes the registry root keys, exports, stores the status panel and
    /// settings, hides the tray icon and notifies the shell, in that order.
    /// </summary>
    private void MainForm_Closed(object sender, EventArgs e)
    {
        AppRegistry.Write<int>("Width", Size.Width);
        AppRegistry.Write<int>("Height", Size.Height);

        Registry.ClassesRoot.Close();
        Registry.CurrentUser.Close();
        Registry.LocalMachine.Close();
        Registry.Users.Close();
        Registry.CurrentConfig.Close();

        UnselectedItems.AddNew(ProductSettings.SettingsFileName).Export();
        statusPanel.SaveState(ProductSettings.GetStateKey());
        notifyIcon.Visible = false;
        SettingsStore.Save(ProductSettings.SettingsFileName);

        ShellNotifier.NotifyAssociationChanged();
    }

    /// <summary>
    /// With pending changes, the window closes only on OK and no restart runs; without changes, a
    /// RestartTask runs unless suppressed, then the window closes.
    /// </summary>
    protected override void CheckAndClose(object sender, EventArgs e)
    {
        if (ChangeTracker.HasPendingChanges())
        {
            if (new ConfirmExitForm().ShowDialog() == DialogResult.OK)
                Close();
            return;
        }

        if (!SystemHelper.IsRestartSuppressed())
            new RestartTask(SystemHelper.GetRestartTarget()).Run();

        Close();
    }

    #region OpenItemByType
    /// <summary>
    /// Visits every page of every group; the loops go on after a match, so each matching page is
    /// selected and started. An admin-only match without admin rights shows the dialog and ends the
    /// whole search.
    /// </summary>
    public void OpenItemByType(Type type)
    {
        foreach (StyledPanel item in sidePanel.GetItems())
        {
            var group = (PageGroup)item;

            foreach (ScanPage page in group.GetPages())
            {
                if (page.GetPageType() != type)
                    continue;

                if (page.RequiresAdmin() && !SystemHelper.IsAdministrator())
                {
                    using (AccessDeniedForm dialog = new AccessDeniedForm(page.GetTitle())) dialog.ShowDialog();
                    return;
                }

                group.SelectPage(page);

                INT.AppRoutine.Interfaces.IRunable irunable;

                foreach (StyledPanel control in page.GetContent().GetItems())
                {
                    irunable = control as INT.AppRoutine.Interfaces.IRunable;
                    if (irunable != null)
                        irunable.StartRun();
                }
            }
        }
    }
    #endregion
    
    #region OnAddEvent
    /// <summary>
    /// The cast relies on PageNavigator passing the requested Type as sender.
    /// </summary>
    private void OnAddEvent_NeedLoadPage(object sender, EventArgs e) => OpenItemByType((Type)sender);
    #endregion

    #region OnConfigClick
    /// <summary>
    /// Opens the config file that sits beside the executable through Process.Start; any error is
    /// shown to the user.
    /// </summary>
    private static void OnConfigClick(object sender, EventArgs e)
    {
        try
        {
            var tb_path = Path.GetDirectoryName(System.Windows.Forms.Application.ExecutablePath);
            string path = string.Format(@"{0}\7+Tweak.exe.config", tb_path);
            System.Diagnostics.Process.Start(path);
        }
        catch (Exception ex) { MessageDialog.ShowError(ex.Message); }
    }
    #endregion

    #region ResizeBox_MouseMove
    /// <summary>
    /// Resizes while the left button is held by measuring from the form's top-left corner to the
    /// cursor; a form at (100, 50) with the cursor at (700, 400) gives 600 by 350, clamped to 746
    /// by 439.
    /// </summary>
    private void OnResizeBoxMouseMove(object sender, MouseEventArgs e)
    {
        if (e.Button != MouseButtons.Left)
            return;

        int formWidth = MousePosition.X - Location.X;
        int formHeight = MousePosition.Y - Location.Y;

        if (formWidth < 746)
            formWidth = 746;

        if (formHeight < 439)
            formHeight = 439;

        Width = formWidth;
        Height = formHeight;
        Refresh();
    }
    #endregion

    #region MainForm_Load
    private void MainForm_Load(object sender, EventArgs e) => Activate();
    #endregion

    #region contentPanel_Paint
    private void contentPanel_Paint(object sender, PaintEventArgs e) { }
    #endregion
}
