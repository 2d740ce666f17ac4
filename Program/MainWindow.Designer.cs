partial class MainWindow
{
    private System.ComponentModel.IContainer components;
    private GroupListControl sidePanel;
    private System.Windows.Forms.Panel contentPanel;
    private LoadingProgressBar loadingBar;
    private SidebarPanel statusPanel;
    private System.Windows.Forms.PictureBox resizeBox;

    protected override void Dispose(bool disposing)
    {
        if (disposing && (components != null)) { components.Dispose(); }
        base.Dispose(disposing);
    }

    private void InitializeComponent()
    {
        this.contentPanel = new System.Windows.Forms.Panel();
        this.resizeBox = new System.Windows.Forms.PictureBox();
        this.statusPanel = new SidebarPanel();
        this.loadingBar = new LoadingProgressBar();
        this.sidePanel = new GroupListControl();
        this.panel.SuspendLayout();
        ((System.ComponentModel.ISupportInitialize)(this.titleIconBox)).BeginInit();
        ((System.ComponentModel.ISupportInitialize)(this.closeBox)).BeginInit();
        ((System.ComponentModel.ISupportInitialize)(this.minimizeBox)).BeginInit();
        ((System.ComponentModel.ISupportInitialize)(this.maximizeBox)).BeginInit();
        ((System.ComponentModel.ISupportInitialize)(this.resizeBox)).BeginInit();
        this.SuspendLayout();
        // 
        // titleLabel
        // 
        this.titleLabel.Size = new System.Drawing.Size(742, 18);
        this.titleLabel.Text = Language.AppTittle;
        // 
        // panel
        // 
        this.panel.Controls.Add(this.resizeBox);
        this.panel.Controls.Add(this.statusPanel);
        this.panel.Controls.Add(this.loadingBar);
        this.panel.Controls.Add(this.sidePanel);
        this.panel.Controls.Add(this.contentPanel);
        this.panel.Size = new System.Drawing.Size(746, 439);
        // 
        // contentPanel
        // 
        this.contentPanel.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
        | System.Windows.Forms.AnchorStyles.Left) 
        | System.Windows.Forms.AnchorStyles.Right)));
        this.contentPanel.Location = new System.Drawing.Point(211, 20);
        this.contentPanel.Name = "contentPanel";
        this.contentPanel.Size = new System.Drawing.Size(531, 416);
        this.contentPanel.TabIndex = 3;
        this.contentPanel.Paint += new System.Windows.Forms.PaintEventHandler(this.contentPanel_Paint);
        // 
        // resizeBox
        // 
        this.resizeBox.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
        this.resizeBox.BackColor = System.Drawing.Color.Transparent;
        this.resizeBox.Cursor = System.Windows.Forms.Cursors.SizeNWSE;
        this.resizeBox.Location = new System.Drawing.Point(730, 423);
        this.resizeBox.Name = "resizeBox";
        this.resizeBox.Size = new System.Drawing.Size(13, 13);
        this.resizeBox.TabIndex = 0;
        this.resizeBox.TabStop = false;
        // 
        // statusPanel
        // 
        this.statusPanel.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
        this.statusPanel.Rounded = true;
        this.statusPanel.BackColor = System.Drawing.Color.FromArgb(48, 60, 84);
        this.statusPanel.BorderStyle = System.Windows.Forms.BorderStyle.None;
        this.statusPanel.BorderColor = System.Drawing.Color.FromArgb(100, 111, 131);
        this.statusPanel.BorderRadius = 18;
        this.statusPanel.AccentColor = System.Drawing.Color.LightSteelBlue;
        this.statusPanel.Caption = "";
        this.statusPanel.CaptionColor = System.Drawing.Color.White;
        this.statusPanel.ShadowColor = System.Drawing.Color.Black;
        this.statusPanel.ForeColor = System.Drawing.Color.FromArgb(221, 221, 221);
        this.statusPanel.ShowIcon = false;
        this.statusPanel.ShowProgress = false;
        this.statusPanel.ShowDetails = false;
        this.statusPanel.ShowShadow = false;
        this.statusPanel.ShowHeader = false;
        this.statusPanel.Location = new System.Drawing.Point(2, 328);
        this.statusPanel.Margin = new System.Windows.Forms.Padding(5);
        this.statusPanel.Name = "statusPanel";
        this.statusPanel.ShadowOpacity = 0.2D;
        this.statusPanel.Size = new System.Drawing.Size(207, 106);
        this.statusPanel.ShadowDepth = 15;
        this.statusPanel.TabIndex = 5;
        // 
        // loadingBar
        // 
        this.loadingBar.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
        this.loadingBar.BackColor = System.Drawing.Color.Transparent;
        this.loadingBar.ForeColor = System.Drawing.Color.White;
        this.loadingBar.Location = new System.Drawing.Point(9, 306);
        this.loadingBar.Margin = new System.Windows.Forms.Padding(4);
        this.loadingBar.Name = "loadingBar";
        this.loadingBar.Size = new System.Drawing.Size(191, 16);
        this.loadingBar.TabIndex = 4;
        // 
        // sidePanel
        // 
        this.sidePanel.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
        | System.Windows.Forms.AnchorStyles.Left)));
        this.sidePanel.Autonomous = false;
        this.sidePanel.BackColor = System.Drawing.Color.Transparent;
        this.sidePanel.HeaderText = "";
        this.sidePanel.NotificationVisible = false;
        this.sidePanel.ShowHeader = false;
        this.sidePanel.Location = new System.Drawing.Point(1, 20);
        this.sidePanel.Name = "sidePanel";
        this.sidePanel.Size = new System.Drawing.Size(208, 302);
        this.sidePanel.TabIndex = 0;
        // 
        // MainForm
        // 
        this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
        this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
        this.BackColor = System.Drawing.SystemColors.Control;
        this.ClientSize = new System.Drawing.Size(746, 439);
        this.DoubleBuffered = true;
        this.Icon = ResourceImages.LoadIcon("");
        this.MaximizeBox = false;
        this.Name = "MainForm";
        this.Text = "";
        this.Load += new System.EventHandler(this.MainForm_Load);
        this.panel.ResumeLayout(false);
        ((System.ComponentModel.ISupportInitialize)(this.titleIconBox)).EndInit();
        ((System.ComponentModel.ISupportInitialize)(this.closeBox)).EndInit();
        ((System.ComponentModel.ISupportInitialize)(this.minimizeBox)).EndInit();
        ((System.ComponentModel.ISupportInitialize)(this.maximizeBox)).EndInit();
        ((System.ComponentModel.ISupportInitialize)(this.resizeBox)).EndInit();
        this.ResumeLayout(false);

    }
}
