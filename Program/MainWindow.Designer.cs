partial class MainWindow
{
    private System.ComponentModel.IContainer components;
    private GroupListControl sidePanel;
    private System.Windows.Forms.Panel tableLayoutPanel;
    private LoadingProgressBar lineLabel;
    private SidebarPanel statusLabel;
    private System.Windows.Forms.PictureBox resizeBox;

    protected override void Dispose(bool disposing)
    {
        if (disposing && (components != null)) { components.Dispose(); }
        base.Dispose(disposing);
    }

    private void InitializeComponent()
    {
        this.tableLayoutPanel = new System.Windows.Forms.Panel();
        this.resizeBox = new System.Windows.Forms.PictureBox();
        this.statusLabel = new SidebarPanel();
        this.lineLabel = new LoadingProgressBar();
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
        this.panel.Controls.Add(this.statusLabel);
        this.panel.Controls.Add(this.lineLabel);
        this.panel.Controls.Add(this.sidePanel);
        this.panel.Controls.Add(this.tableLayoutPanel);
        this.panel.Size = new System.Drawing.Size(746, 439);
        // 
        // tableLayoutPanel
        // 
        this.tableLayoutPanel.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
        | System.Windows.Forms.AnchorStyles.Left) 
        | System.Windows.Forms.AnchorStyles.Right)));
        this.tableLayoutPanel.Location = new System.Drawing.Point(211, 20);
        this.tableLayoutPanel.Name = "tableLayoutPanel";
        this.tableLayoutPanel.Size = new System.Drawing.Size(531, 416);
        this.tableLayoutPanel.TabIndex = 3;
        this.tableLayoutPanel.Paint += new System.Windows.Forms.PaintEventHandler(this.tableLayoutPanel_Paint);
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
        // statusLabel
        // 
        this.statusLabel.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
        this.statusLabel.Rounded = true;
        this.statusLabel.BackColor = System.Drawing.Color.FromArgb(48, 60, 84);
        this.statusLabel.BorderStyle = System.Windows.Forms.BorderStyle.None;
        this.statusLabel.BorderColor = System.Drawing.Color.FromArgb(100, 111, 131);
        this.statusLabel.BorderRadius = 18;
        this.statusLabel.AccentColor = System.Drawing.Color.LightSteelBlue;
        this.statusLabel.Caption = "";
        this.statusLabel.CaptionColor = System.Drawing.Color.White;
        this.statusLabel.ShadowColor = System.Drawing.Color.Black;
        this.statusLabel.ForeColor = System.Drawing.Color.FromArgb(221, 221, 221);
        this.statusLabel.ShowIcon = false;
        this.statusLabel.ShowProgress = false;
        this.statusLabel.ShowDetails = false;
        this.statusLabel.ShowShadow = false;
        this.statusLabel.ShowHeader = false;
        this.statusLabel.Location = new System.Drawing.Point(2, 328);
        this.statusLabel.Margin = new System.Windows.Forms.Padding(5);
        this.statusLabel.Name = "statusLabel";
        this.statusLabel.ShadowOpacity = 0.2D;
        this.statusLabel.Size = new System.Drawing.Size(207, 106);
        this.statusLabel.ShadowDepth = 15;
        this.statusLabel.TabIndex = 5;
        // 
        // lineLabel
        // 
        this.lineLabel.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
        this.lineLabel.BackColor = System.Drawing.Color.Transparent;
        this.lineLabel.ForeColor = System.Drawing.Color.White;
        this.lineLabel.Location = new System.Drawing.Point(9, 306);
        this.lineLabel.Margin = new System.Windows.Forms.Padding(4);
        this.lineLabel.Name = "lineLabel";
        this.lineLabel.Size = new System.Drawing.Size(191, 16);
        this.lineLabel.TabIndex = 4;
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
