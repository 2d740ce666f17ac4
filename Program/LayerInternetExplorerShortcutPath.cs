using System.Windows.Forms;
using Microsoft.Win32;

/// <summary>
/// The panel between the Internet Explorer sections: a path field holding the program that the browser's
/// desktop shortcut starts (at first the one registered under App Paths), and a button that writes that
/// shortcut on the desktop folder.
/// </summary>
class LayerInternetExplorerShortcutPath : StyledPanel
{
    private const string BrowserPath = @"Software\Microsoft\Windows\CurrentVersion\App Paths\IEXPLORE.EXE";

    public LayerInternetExplorerShortcutPath()
    {
        TextBox path = new TextBox { Dock = DockStyle.Fill, Text = (string)RegistryHelper.GetValue(Registry.LocalMachine, BrowserPath, "", string.Empty) };
        Button create = new Button { Dock = DockStyle.Right, Text = "Create shortcut" };
        create.Click += delegate { Desktop.DesktopShortcut.Create("Internet Explorer", "\"" + path.Text + "\""); };
        Controls.Add(path);
        Controls.Add(create);
        Controls.Add(new Label { Dock = DockStyle.Left, AutoSize = true, Text = "Internet Explorer shortcut target:" });
        Height = path.Height + 8;
    }
}
