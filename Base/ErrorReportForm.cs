/*
 * Shows an exception in a read-only, scrollable text box on the program's borderless window, with
 * the message as the caption and an OK link that closes the window.
 */
using System;
using System.Drawing;
using System.Windows.Forms;

/// <summary>
/// Shows an unexpected error with its details, ready to be copied into a report.
/// </summary>
public class ErrorReportForm : BaseForm
{
    public ErrorReportForm(string installFolder, Exception error, string message)
    {
        Text = message;
        ClientSize = new Size(520, 300);
        // The concatenation calls the exception's ToString, so the box holds the install folder on
        // its first line, followed by the exception type, message and stack trace.
        var details = new TextBox
        {
            Multiline = true, ReadOnly = true, ScrollBars = ScrollBars.Both,
            Bounds = new Rectangle(8, 22, 504, 240),
            Anchor = AnchorStyles.Top | AnchorStyles.Bottom | AnchorStyles.Left | AnchorStyles.Right,
            Text = installFolder + Environment.NewLine + error
        };
        var close = new LinkLabel { Text = "OK", AutoSize = true, Location = new Point(248, 272), Anchor = AnchorStyles.Bottom };
        close.LinkClicked += (s, e) => Close();
        panel.Controls.Add(details);
        panel.Controls.Add(close);
        maximizeBox.Visible = minimizeBox.Visible = helpBox.Visible = false;
    }
}
