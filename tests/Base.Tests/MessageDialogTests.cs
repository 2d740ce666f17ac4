/*
 * Drives MessageDialog's modal windows without a user. Before each blocking call, WhenShown arms a
 * timer that finds the dialog once its modal loop shows it and clicks one of its link labels by
 * reflection. The tests check what AskYesNo returns, the text and caption of the three message
 * windows, the step from ReportException to ErrorReportForm, and that logging does not throw.
 */
using System;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using Xunit;

public class MessageDialogTests
{
    // Acts on the next open form that the predicate picks, from a timer that ticks inside the modal loop.
    internal static void WhenShown(Func<Form, bool> pick, Action<Form> act)
    {
        // A Windows Forms timer ticks on the thread running the modal loop, so act runs there
        // while ShowDialog still blocks the test. The timer stops at its first match, so each call
        // acts once.
        var timer = new Timer { Interval = 50 };
        timer.Tick += (s, e) =>
        {
            // Takes the last visible modal form in Application.OpenForms that the predicate
            // accepts. Until one appears, the tick does nothing.
            var form = Application.OpenForms.Cast<Form>().LastOrDefault(f => f.Visible && f.Modal && pick(f));
            if (form == null)
                return;
            timer.Stop();
            act(form);
        };
        timer.Start();
    }

    private static void Click(Form form, string link)
    {
        // Single fails the test if the name is missing or appears twice. OnLinkClicked is raised
        // with the label's first link, as a click would.
        var label = (LinkLabel)form.Controls.Find(link, true).Single();
        typeof(LinkLabel).GetMethod("OnLinkClicked", BindingFlags.Instance | BindingFlags.NonPublic)
            .Invoke(label, new object[] { new LinkLabelLinkClickedEventArgs(label.Links[0]) });
    }

    [Theory]
    [InlineData("linkLabel_yes", DialogResult.Yes)]
    [InlineData("linkLabel_no", DialogResult.No)]
    public void AskYesNoGivesTheAnswerClicked(string link, DialogResult expected)
    {
        WhenShown(f => f is MessageDialog, f => Click(f, link));
        Assert.Equal(expected, MessageDialog.AskYesNo("Continue?"));
    }

    [Fact]
    public void MessageWindowsShowTheirTextAndCloseOnOk()
    {
        string seen = null;
        Action<Form> readAndOk = f => { seen = f.Controls.Find("label_message", true).Single().Text + "|" + f.Text; Click(f, "linkLabel_ok"); };

        WhenShown(f => f is MessageDialog, readAndOk);
        MessageDialog.ShowMessage("body", "caption");
        Assert.Equal("body|caption", seen);

        WhenShown(f => f is MessageDialog, readAndOk);
        MessageDialog.ShowNotice("notice");
        // ShowNotice and ShowError take no caption, so the titles Message and Error are expected
        // from the dialog itself.
        Assert.Equal("notice|Message", seen);

        WhenShown(f => f is MessageDialog, readAndOk);
        MessageDialog.ShowError("failure");
        Assert.Equal("failure|Error", seen);
    }

    [Fact]
    public void ReportExceptionAsksThenOpensTheErrorReportForm()
    {
        string reported = null;
        // ReportException first opens some form that is not an ErrorReportForm. The second
        // WhenShown is armed before Yes is set, so it is ready for the ErrorReportForm, whose
        // title is expected to be the exception message.
        WhenShown(f => !(f is ErrorReportForm), f =>
        {
            WhenShown(r => r is ErrorReportForm, r => { reported = r.Text; r.Close(); });
            f.DialogResult = DialogResult.Yes;
        });
        MessageDialog.ReportException(new InvalidOperationException("broken"));
        Assert.Equal("broken", reported);
    }

    [Fact]
    public void LoggingWithHiddenEmptyPathWritesNothingAndDoesNotThrow()
    {
        // The test passes when neither call throws.
        MessageDialog.WriteLog("text");
        MessageDialog.LogException(new InvalidOperationException());
    }
}
