/*
 * Declares the error reporting switches as registry tweaks. Each ErrorReportingSetting is a DWORD
 * value under the machine-wide ErrorReporting key, and the subclasses supply only a display name,
 * a value name and, where needed, their own on and off values. The last class is a separate string
 * tweak under the current user's Desktop key.
 */
using Microsoft.Win32;

namespace WindowsErrorReports
{
    /// <summary>Key paths of the error reporting settings.</summary>
    internal static class Keys
    {
        public const string ErrorReporting = @"SOFTWARE\Microsoft\PCHealth\ErrorReporting";
        public const string Desktop = @"Control Panel\Desktop";
    }

    /// <summary>An error reporting setting that is on at 1 and off at 0.</summary>
    public abstract class ErrorReportingSetting : RegistryDwordTweak
    {
        /// <summary>
        /// The on and off values default to 1 and 0. The root and key are fixed here, so every
        /// subclass writes under HKEY_LOCAL_MACHINE and differs only in value name.
        /// </summary>
        protected ErrorReportingSetting(string name, string valueName, int onValue = 1, int offValue = 0) : base(name, Registry.LocalMachine, Keys.ErrorReporting, valueName, onValue, offValue) { }
    }

    /// <summary>
    /// This tweak passes 0 as the on value and 1 as the off value, so its on state pairs with
    /// DoReport 0.
    /// </summary>
    public class DisableErrorReporting : ErrorReportingSetting { public DisableErrorReporting() : base("Disable error reporting", "DoReport", 0, 1) { } }
    public class ShowErrorReportingWindow : ErrorReportingSetting { public ShowErrorReportingWindow() : base("Notify me when critical errors occur", "ShowUI") { } }
    public class IncludeKernelReport : ErrorReportingSetting { public IncludeKernelReport() : base("Report unexpected kernel errors", "IncludeKernelFaults") { } }
    public class IncludeWinAppReport : ErrorReportingSetting { public IncludeWinAppReport() : base("Report errors of Windows components", "IncludeWindowsApps") { } }
    public class IncludeMicrosoftAppReport : ErrorReportingSetting { public IncludeMicrosoftAppReport() : base("Report errors of Microsoft programs", "IncludeMicrosoftApps") { } }
    /// <summary>
    /// This class does not derive from ErrorReportingSetting. It goes to RegistryStringTweak under
    /// HKEY_CURRENT_USER with the texts "1" and "0" instead of DWORD numbers.
    /// </summary>
    public class AutoCloseNonRespondingApps : RegistryStringTweak { public AutoCloseNonRespondingApps() : base("Close programs that stop responding automatically", Registry.CurrentUser, Keys.Desktop, "AutoEndTasks", "1", "0") { } }
}
