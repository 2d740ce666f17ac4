using System;
using System.IO;

namespace Desktop
{
    /// <summary>
    /// A launcher that makes a shortcut on the desktop folder. A Windows .lnk needs COM, so the shortcut
    /// is written as a plain desktop entry file (name.desktop) holding the command it starts.
    /// </summary>
    public abstract class DesktopShortcut : Interfaces.IProgramsLauncher
    {
        private readonly string title;
        private readonly string command;

        protected DesktopShortcut(string title, string command)
        {
            this.title = title;
            this.command = command;
        }

        public string Name
        {
            get { return "Create a '" + title + "' shortcut on the desktop"; }
        }

        public string Description
        {
            get { return string.Empty; }
        }

        public void Launch()
        {
            Create(title, command);
        }

        /// <summary>Writes the shortcut and returns its path.</summary>
        public static string Create(string title, string command)
        {
            string folder = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory);
            Directory.CreateDirectory(folder);
            string path = Path.Combine(folder, title + ".desktop");
            File.WriteAllText(path, "[Desktop Entry]\nType=Application\nName=" + title + "\nExec=" + command + "\n");
            return path;
        }
    }

    public class CreateLockComputer : DesktopShortcut { public CreateLockComputer() : base("Lock Computer", "rundll32.exe user32.dll,LockWorkStation") { } }
    public class CreateLogOff : DesktopShortcut { public CreateLogOff() : base("Log Off", "shutdown.exe -l") { } }
    public class CreateRestart : DesktopShortcut { public CreateRestart() : base("Restart", "shutdown.exe -r -t 0") { } }
    public class CreateShutdown : DesktopShortcut { public CreateShutdown() : base("Shut Down", "shutdown.exe -s -t 0") { } }
    public class CreateSystemProperties : DesktopShortcut { public CreateSystemProperties() : base("System Properties", "control.exe sysdm.cpl") { } }
}
