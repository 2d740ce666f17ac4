/*
 * Static helpers show modal message, error and yes/no dialogs on the borderless window, and append
 * messages and exceptions to a log file. The constructor is private, so each dialog is created,
 * shown modally and disposed within one helper call. The link handlers set DialogResult and close
 * the window. ReportException logs first and then offers the detailed ErrorReportForm behind a
 * Yes/No box.
 */
using System;
using System.Windows.Forms;
using System.Drawing;
using System.IO;

public sealed partial class MessageDialog : BaseForm
{
    private MessageDialog()
    {
        InitializeComponent();

        // Lightens the panel color by 10 per channel, so (53, 53, 96) becomes (63, 63, 106). A
        // channel above 245 would push FromArgb past 255 and make it throw.
        this.BackColor = Color.FromArgb(ProductSettings.PanelBackColor.R+10, ProductSettings.PanelBackColor.G+10, ProductSettings.PanelBackColor.B+10);

        linkLabel_yes.LinkColor = linkLabel_no.LinkColor = linkLabel_ok.LinkColor = ProductSettings.BorderColor;

        maximizeBox.Visible = false;
    }

    #region ok window
    private void Ok_LinkClicked(object sender, LinkLabelLinkClickedEventArgs e)
    {
        this.DialogResult = DialogResult.OK;
        this.Close();
    }

    public static void ShowMessage(string message, string title)
    {
        
        MessageDialog mb = new MessageDialog();
        mb.label_message.Text = message;
        mb.Text = title;
        mb.ShowDialog();
        mb.Dispose();
    }

    public static void ReportException(Exception e)
    {
        // A failure to log is swallowed so the user still sees the error, and failures of the
        // dialogs below are swallowed as well.
        try
        {
            LogException(e);
        }
        catch { }

        try
        {
            ErrorReportForm ef = new ErrorReportForm(ProductSettings.InstallFolderPath, e, e.Message);
            if (MessageBox.Show(String.Format("This error will be reported to me. I'll view it as soon as I can.\nCheck http://forum.example/viewtopic.php?t=540393&start=20 for updates.\n\n{0}{1}Press Yes to continue, No to exit (not recommended)", e.Message, Environment.NewLine), "Unexpected error occured", MessageBoxButtons.YesNo, MessageBoxIcon.Error) == DialogResult.Yes)
            {
                ef.ShowDialog();
            }
            ef.Dispose();

        }
        catch
        {

        }
    }

    public static void LogException(Exception e)
    {
        // Security exceptions are not written to the log.
        if (e is System.Security.SecurityException)
            return;

        WriteLog(e.ToString());
    }

    /// <summary>
    /// The lock on the type keeps writers from different threads apart. Each call first makes sure
    /// BasePath exists. It then appends one line to the file at GetTempFolder: the current time,
    /// two spaces, the text, then "  ###". Nothing is written when that path has no characters.
    /// </summary>
    public static void WriteLog(string text)
    {
        lock (typeof (MessageDialog))
        {
            if (ProductSettings.GetTempFolder().Length == 0)
                return;
            if (!Directory.Exists(ProductSettings.BasePath))
                Directory.CreateDirectory(ProductSettings.BasePath);

            using (StreamWriter sw = new StreamWriter(ProductSettings.GetTempFolder(), true))
                sw.WriteLine(DateTime.Now + "  " + text + "  ###");
        }
    }

    public static void ShowError(string message)
    {
        
        // Errors and ShowMessageWindow notices are logged before they are shown; ShowMessage does
        // not log.
        WriteLog(message);
        MessageDialog mb = new MessageDialog();
        mb.label_message.Text = message;
        mb.Text = "Error";
        mb.ShowDialog();
        mb.Dispose();
    }

    public static void ShowNotice(string message)
    {
        ShowMessageWindow(message, false);            
    }

    public static void ShowMessageWindow(string message, bool ShowInTaskbar)
    {
        
        MessageDialog mb = new MessageDialog();
        mb.label_message.Text = message;
        mb.Text = "Message";
        mb.ShowInTaskbar = ShowInTaskbar;
        WriteLog(message);
        mb.ShowDialog();
        mb.Dispose();
    }
    #endregion

    #region message options for yes no
    public static DialogResult AskYesNo(string message)
    {
        
        MessageDialog mb = new MessageDialog();
        mb.label_message.Text = message;
        mb.Text = "Message";
        mb.linkLabel_yes.Visible = true;
        mb.linkLabel_no.Visible = true;
        mb.linkLabel_ok.Visible = false;

        mb.ShowDialog();
        mb.Dispose();

        // DialogResult is read after Dispose and still holds the value that the Yes or No handler
        // set.
        return mb.DialogResult;
    }

    private void Yes_LinkClicked(object sender, LinkLabelLinkClickedEventArgs e)
    {
        this.DialogResult = DialogResult.Yes;
        this.Close();
    }

    private void No_LinkClicked(object sender, LinkLabelLinkClickedEventArgs e)
    {
        this.DialogResult = DialogResult.No;
        this.Close();
    }
    #endregion
    #region other events
    private void MessageDialog_TextChanged(object sender, EventArgs e)
    {
        // This runs when the form's Text changes. The helpers set the label before the title, so
        // the tooltip carries the full message, which AutoEllipsis may cut short on screen.
        ToolTip tt = new ToolTip();
        tt.SetToolTip(label_message, label_message.Text);
    }

    private void MessageDialog_Shown(object sender, EventArgs e)
    {
        // Brings the dialog to the front as soon as it is shown.
        this.Activate();
    }
    #endregion

    /// <summary>
    /// Does nothing; callers pass exceptions here that they choose to drop.
    /// </summary>
    public static void IgnoreException(Exception e)
    {
    }
}
