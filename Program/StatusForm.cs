/*
 * Shows a status window with a progress bar, driven from a worker thread while the caller keeps
 * working. Start sets isActive and launches ThWorker, which shows the form, starts the bar
 * animation and pumps events every 10 ms until Stop clears the flag, then closes the form. The
 * Progress and Status setters store their value and Invoke RefreshBar or SetText on the thread
 * that owns the handle. The locks object guards the flag and control updates.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using System.ComponentModel;
using System.Threading;
using System.Drawing.Drawing2D;

using Interfaces;

public sealed class StatusForm : BaseForm
{
  #region Fields

  /// <summary>
  /// The title bitmap is a square of this many pixels, drawn at the right end of the title label.
  /// </summary>
  private const int IconSize = 24;

  public int Progress
  {
    get { return percent; }
    set
    {
      percent = value;

      // Before the handle exists only the field is set; Invoke blocks until RefreshBar has run on
      // the form's thread.
      if (IsHandleCreated)
        Invoke(new MethodInvoker(RefreshBar), new object[] {});
    }
  }
  public string Status
  {
    get { return status; }
    set
    {
      status = value;

      if (IsHandleCreated)
        Invoke(new MethodInvoker(SetText), new object[] {});
    }
  }
  public new Icon Icon
  {
    set
    {
      if (value == null)
      {
        bmTitle = null;
        return;
      }

      Icon i = new Icon(value, IconSize, IconSize);
      bmTitle = i.ToBitmap();
      i.Dispose();

      // An icon with no 24-pixel image, such as one that only holds a 32×32 image, is redrawn onto
      // a 24×24 bitmap.
      if (bmTitle.Height != IconSize)
      {
        Bitmap bm = new Bitmap(IconSize, IconSize);
        Graphics gr = Graphics.FromImage(bm);

        gr.SmoothingMode = SmoothingMode.AntiAlias;
        gr.InterpolationMode = InterpolationMode.HighQualityBicubic;

        gr.DrawImage(bmTitle, 0, 0, IconSize, IconSize);

        gr.Dispose();
        bmTitle.Dispose();

        bmTitle = bm;
      }
    }
  }

  private readonly Object locks = new Object();

  IContainer components;

  Label lbStatus;
  Label lbPercent;
  LoadingProgressBar pbProgress;

  Bitmap bmTitle;
  int percent;
  string status;
  volatile bool isActive;
  Thread thr;

  protected override void Dispose(bool disposing)
  {
    if (disposing)
      if (components != null)
        components.Dispose();
    base.Dispose(disposing);
  }

  #endregion Fields

  #region Methods

  public StatusForm()
  {
    const int iii = 12;

    InitializeComponent();

    Text = string.Format(Module.Decrypt("", iii));

    lbStatus.Text = string.Format(Module.Decrypt("", iii) + ProductSettings.ProductName + Module.Decrypt("", iii));

    helpBox.Visible = false;
    minimizeBox.Visible = false;

    // Mono alone: its X11 driver also handles the splash window's events on the main thread, which this check would stop.
    Control.CheckForIllegalCrossThreadCalls = Type.GetType("Mono.Runtime") == null;

    this.Icon = ResourceImages.LoadIcon(Module.Decrypt("", iii));

    lbStatus.BackColor = lbPercent.BackColor = pbProgress.BackColor = ProductSettings.PanelBackColor;
  }
  public void Start()
  {
    isActive = true;

    thr = new Thread(new ThreadStart(ThWorker));
    thr.Start();

    // Yields the rest of the time slice so the worker thread can begin showing the form.
    Thread.Sleep(0);
  }
  private void ThWorker()
  {
    lock (locks)
    {
      base.Show();

      pbProgress.StartAnimation();
    }

    while (true)
    {
      lock (locks)
      {
        // Read under the lock that Stop also takes to clear the flag, so Close is only called once
        // isActive is false and Form_FormClosing no longer cancels it.
        if (!isActive)
        {
          base.Close();
          return;
        }
      }

      Thread.Sleep(10);
      Application.DoEvents();
    }
  }
  public void Stop()
  {
    lock (locks)
      isActive = false;

    pbProgress.StopAnimation();

    // Waits for the worker to close the form; Start must have run first, or thr is null.
    thr.Join();
    Application.DoEvents();

    Thread.Sleep(100);
    Application.DoEvents();
  }
  private void Form_FormClosing(object sender, FormClosingEventArgs e)
  {
    // Any close attempt while active is cancelled, so only Stop ends the window.
    lock (locks)
      if (isActive)
        e.Cancel = true;
  }

  private void titleLabel_Paint(object sender, PaintEventArgs e)
  {
    DrawIcon(e.Graphics, 0, 0);
  }
  private void panel_Paint(object sender, PaintEventArgs e){ DrawIcon(e.Graphics, -1, -1); }
  private void DrawIcon(Graphics gr, int delta_X, int delta_Y)
  {
    // For a 640-pixel title label the icon is drawn at x = 616; the panel's call draws it one
    // pixel up and left.
    gr.DrawImage(bmTitle, titleLabel.Width + delta_X - IconSize, delta_Y);
  }

  private void RefreshBar()
  {
    lock (locks) pbProgress.Progress = percent;
  }
  private void SetText()
  {
    lock (locks) lbStatus.Text = status;
  }

  #endregion Methods

  #region Initializers

  private void InitializeComponent()
  {
    this.lbStatus = new System.Windows.Forms.Label();
    this.lbPercent = new System.Windows.Forms.Label();
    this.pbProgress = new LoadingProgressBar();
    this.panel.SuspendLayout();
    ((System.ComponentModel.ISupportInitialize)(this.minimizeBox)).BeginInit();
    ((System.ComponentModel.ISupportInitialize)(this.helpBox)).BeginInit();
    ((System.ComponentModel.ISupportInitialize)(this.closeBox)).BeginInit();
    ((System.ComponentModel.ISupportInitialize)(this.titleIconBox)).BeginInit();
    this.SuspendLayout();

    // titleLabel
    this.titleLabel.Size = new System.Drawing.Size(640, 18);
    this.titleLabel.Text = Module.Decrypt("", 1);
    this.titleLabel.Paint += new System.Windows.Forms.PaintEventHandler(this.titleLabel_Paint);

    // panel
    this.panel.Controls.Add(this.lbPercent);
    this.panel.Controls.Add(this.lbStatus);
    this.panel.Controls.Add(this.pbProgress);
    this.panel.Size = new System.Drawing.Size(414, 91);
    this.panel.Paint += new System.Windows.Forms.PaintEventHandler(this.panel_Paint);

    // minimizeBox
    this.minimizeBox.Location = new System.Drawing.Point(619, 0);

    // helpBox
    this.helpBox.Location = new System.Drawing.Point(601, 0);

    // lbStatus
    this.lbStatus.AutoEllipsis = true;
    this.lbStatus.Location = new System.Drawing.Point(7, 61);
    this.lbStatus.Name = Module.Decrypt("", 1);
    this.lbStatus.Size = new System.Drawing.Size(284, 13);
    this.lbStatus.TabIndex = 11;
    this.lbStatus.Text = Module.Decrypt("", 1);
    // 
    // lbPercent
    // 
    this.lbPercent.Location = new System.Drawing.Point(307, 61);
    this.lbPercent.Name = Module.Decrypt("", 1);
    this.lbPercent.Size = new System.Drawing.Size(94, 13);
    this.lbPercent.TabIndex = 9;
    this.lbPercent.Text = Module.Decrypt("", 1);
    this.lbPercent.TextAlign = System.Drawing.ContentAlignment.TopRight;
    // 
    // pbProgress
    // 
    this.pbProgress.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
    this.pbProgress.Location = new System.Drawing.Point(10, 28);
    this.pbProgress.Name = Module.Decrypt("", 1);
    this.pbProgress.Size = new System.Drawing.Size(391, 15);
    this.pbProgress.TabIndex = 0;
    this.pbProgress.Progress = 0;

    // Form
    this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
    this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
    this.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
    this.ClientSize = new System.Drawing.Size(414, 91);
    this.Name = Module.Decrypt("", 1);
    this.Text = Module.Decrypt("", 1);
    this.FormClosing += new System.Windows.Forms.FormClosingEventHandler(this.Form_FormClosing);
    this.panel.ResumeLayout(false);
    ((System.ComponentModel.ISupportInitialize)(this.minimizeBox)).EndInit();
    ((System.ComponentModel.ISupportInitialize)(this.helpBox)).EndInit();
    ((System.ComponentModel.ISupportInitialize)(this.closeBox)).EndInit();
    ((System.ComponentModel.ISupportInitialize)(this.titleIconBox)).EndInit();
    this.ResumeLayout(false);
  }

  #endregion Initializers
}
