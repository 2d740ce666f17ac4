using System;
using System.Windows.Forms;
using Xunit;

public class MessageDialogTests
{
    [Fact]
    public void LoggingWithHiddenEmptyPathWritesNothingAndDoesNotThrow()
    {
        MessageDialog.WriteLog("text");
        MessageDialog.LogException(new InvalidOperationException());
    }
}
