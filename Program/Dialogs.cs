using System;
using System.Drawing;
using System.Windows.Forms;

/// <summary>The notice shown at start on a system other than the one the program is made for; Cancel ends the start.</summary>
public class UpdateNoticeDialog : Form
{
  public UpdateNoticeDialog(string text) { DialogLayout.Build(this, text, true); }
}

/// <summary>Shown when a page that needs administrator rights is opened without them.</summary>
public class AccessDeniedForm : Form
{
  public AccessDeniedForm(string pageTitle)
  {
    DialogLayout.Build(this, pageTitle + ": this page needs administrator rights; its changes may not be written.", false);
  }
}

/// <summary>Asked at exit when tweaks were changed in this session; OK exits.</summary>
public class ConfirmExitForm : Form
{
  public ConfirmExitForm()
  {
    DialogLayout.Build(this, "Tweaks were changed. Some take effect only after you log on again. Exit now?", true);
  }
}

internal static class DialogLayout
{
  internal static void Build(Form form, string text, bool withCancel)
  {
    form.Text = ProductSettings.ProductName;
    form.FormBorderStyle = FormBorderStyle.FixedDialog;
    form.StartPosition = FormStartPosition.CenterScreen;
    form.MinimizeBox = form.MaximizeBox = form.ShowInTaskbar = false;
    form.ClientSize = new Size(360, 120);
    form.Controls.Add(new Label { Text = text, Location = new Point(12, 12), Size = new Size(336, 60) });
    Button ok = new Button { Text = "OK", DialogResult = DialogResult.OK, Location = new Point(withCancel ? 192 : 273, 84) };
    form.Controls.Add(ok);
    form.AcceptButton = ok;
    if (!withCancel)
      return;
    Button cancel = new Button { Text = "Cancel", DialogResult = DialogResult.Cancel, Location = new Point(273, 84) };
    form.Controls.Add(cancel);
    form.CancelButton = cancel;
  }
}
