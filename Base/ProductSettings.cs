/*
 * Holds the program's fixed settings as constants and static fields: product and version strings,
 * file and folder names, network values, flags, and the colors the forms paint with. The static
 * constructor fills every non-constant field once, before the class is first used, reading names
 * through Module.Decrypt with key 8. The readonly fields can be set only in that constructor.
 * Folder paths are built from BasePath, which comes from an environment variable.
 */
using System;
using System.Windows.Forms;
using System.Drawing;

public class ProductSettings {
    /// <summary>
    /// Name of the application.
    /// </summary>
    public const string ProductName = "7Tweak";

    /// <summary>
    /// Name of the company that made the application.
    /// </summary>
    public const string CompanyName = "Zalrozo";

    /// <summary>
    /// The assembly copyright text.
    /// </summary>
    public const string Copyright = "Copyright © 2012 Zalrozo and its licensors.";
    
    public static readonly bool IsDemoMode;

    public static readonly bool IsLocked;

    /// <summary>
    /// When true, FlatCheckBox draws a disabled box's text again in gray.
    /// </summary>
    public static readonly bool UseCachedImages;

    public static readonly bool IsOfflineMode;

    public static string ConfigFileName;

    public static string LicenseFileName;

    public static string ReportFileName;

    public static string HelpFileName;

    public static string UpdateUrl;

    /// <summary>
    /// The application version.
    /// </summary>
    public const string VersionMajor = "2";

    /// <summary>
    /// The application version minor numbers.
    /// </summary>
    public const string VersionMinor = "3";

    public const string VersionBuild = "1";

    /// <summary>
    /// Packed as major × 100 + minor × MinorMultiplier + build, and computed in the static
    /// constructor.
    /// </summary>
    public static readonly int VersionNumber;

    public static string ServerAddress;

    /// <summary>
    /// The version if the app.
    /// </summary>
    public const string Version = "2.3.1";

    public static string ProxyAddress;

    public const int MinorMultiplier = 10;

    /// <summary>
    /// Parsed in the static constructor; stays 0 when the text does not parse.
    /// </summary>
    public static int RetryCount;
    public static int TimeoutSeconds;
    
    public static string InstallFolderName;

    public static string SettingsFileName;
    public static string BackupFileName;
    public static string LanguageCode;
    public static string InstallFolderPath;

    public static readonly string BasePath;

    public static string DataFolderPath;

    public static string LogFolderPath;
    public static string ThemeName;
    public static string LocaleName;
    /// <summary>
    /// A plain Control created once for the whole program, on whichever thread first touches this
    /// class.
    /// </summary>
    public static readonly Control UiHost;
    public static readonly Color HighlightColor;
    public static readonly Color SelectionColor;
    public static readonly Color ErrorColor;
    public static readonly Color WarningColor;
    public static readonly Color BorderColor;
    public static readonly Color TextColor;
    public static readonly Color CheckedTextColor;
    public static readonly Color HoverColor;
    public static readonly Color LightTextColor;
    public static readonly Color DarkPanelColor;
    /// <summary>
    /// Back color of forms, caption panels and check boxes. MessageDialog adds 10 to each channel,
    /// so every channel must stay at or below 245.
    /// </summary>
    public static readonly Color PanelBackColor;
    public static readonly Color SeparatorColor;
    public static readonly Color BackgroundColor;
    public static readonly Color ShadowColor;
    public static readonly Color ButtonTextColor;
    public static readonly Color HeaderColor;
    public static readonly Color MutedTextColor;

    /// <summary>
    /// Guid.Empty when the text does not parse.
    /// </summary>
    public static readonly Guid ProductGuid;

    public static readonly bool IsDarkTheme;
    public static readonly bool IsCompactMode;

    /// <summary>
    /// Show the notice at start on a system other than the one the program is made for.
    /// </summary>
    public static bool ShowPlatformNotice;

    /// <summary>
    /// The registry name of the status panel's state.
    /// </summary>
    public static string GetStateKey() {
        return "StatusPanel";
    }

    /// <summary>
    /// Each of these getters builds a new path from BasePath on every call.
    /// </summary>
    public static string GetDataFolder() {
        /* Eight */
        const System.Int32 t = 8;
        return BasePath + Module.Decrypt(string.Empty, t);
    }

    /// <summary>
    /// MessageDialog.WriteLog uses this path as its log file and skips logging when it is empty.
    /// </summary>
    public static string GetTempFolder() {
        /* Five */
        const System.Int32 t = 5;
        return BasePath + Module.Decrypt(string.Empty, t);
    }

    public static string GetLogFolder() {
        /* Seven */
        const System.Int32 t = 7;
        return BasePath + Module.Decrypt(string.Empty, t);
    }

    static ProductSettings()
    {
        /* Eight */
        const System.Int32 t = 8;

              IsDemoMode       = false;
              IsLocked         = false;
              UseCachedImages  = true;
              IsOfflineMode    = false;

              ConfigFileName   = Module.Decrypt(string.Empty, t);
              LicenseFileName  = Module.Decrypt(string.Empty, t);
              ReportFileName   = Module.Decrypt(string.Empty, t);
              HelpFileName     = Module.Decrypt(string.Empty, t);
              UpdateUrl        = Module.Decrypt(string.Empty, t);
        // For 2.3.1 this gives 2 × 100 + 3 × 10 + 1 = 231. Numbers stay distinct only while minor
        // and build are single digits; 2.2.11 also gives 231.
        VersionNumber    =   int.Parse(VersionMajor) * 100 + int.Parse(VersionMinor) * MinorMultiplier + int.Parse(VersionBuild);

              ServerAddress    = Module.Decrypt(string.Empty, t);

              ProxyAddress     = Module.Decrypt(string.Empty, t);

              // int.TryParse sets the out field to 0 on failure, so text that does not parse gives
              // zero retries and a zero timeout instead of an exception.
              int.TryParse(Module.Decrypt(string.Empty, t), out RetryCount);
              int.TryParse(Module.Decrypt(string.Empty, t), out TimeoutSeconds);


        /* Many Controls Colors */
              HighlightColor   = global::System.Drawing.Color.YellowGreen;
              SelectionColor   = Color.FromArgb(238, 229, 89);
              HoverColor       = Color.FromArgb(238, 229, 89);
              ErrorColor       = Color.Red;
              WarningColor     = Color.DarkOrange;

              BorderColor      = Color.FromArgb(221, 221, 221);
              TextColor        = Color.White;
              CheckedTextColor = Color.White;
              LightTextColor   = Color.White;

              DarkPanelColor   = Color.FromArgb(33, 33, 60);
              PanelBackColor   = Color.FromArgb(53, 53, 96);
              SeparatorColor   = Color.FromArgb(221, 221, 221);

              BackgroundColor  = Color.White;
              ShadowColor      = Color.Black;
              ButtonTextColor  = Color.White;
              HeaderColor      = Color.LightSteelBlue;
              MutedTextColor   = Color.FromArgb(100, 111, 131);

              InstallFolderName = Module.Decrypt(string.Empty, t);
              SettingsFileName  = Module.Decrypt(string.Empty, t);
              BackupFileName    = Module.Decrypt(string.Empty, t);
              LanguageCode      = Module.Decrypt(string.Empty, t);
              // InstallFolderName must be assigned above this line. Moving it below would append
              // null, which string concatenation treats as adding nothing.
              InstallFolderPath = Module.Decrypt(string.Empty, t) + InstallFolderName;

              // GetEnvironmentVariable returns null for an unset variable, and null concatenates
              // as nothing, so BasePath is then the suffix alone.
              BasePath         = global::System.Environment.GetEnvironmentVariable(Module.Decrypt(string.Empty, t)) + Module.Decrypt(string.Empty, t);

              // The order matters: DataFolderPath needs BasePath and LogFolderPath needs
              // DataFolderPath, each assigned on the line above it.
              DataFolderPath   = BasePath + Module.Decrypt(string.Empty, t);
              LogFolderPath    = DataFolderPath + Module.Decrypt(string.Empty, t);
              ThemeName        = Module.Decrypt(string.Empty, t);
              LocaleName       = Module.Decrypt(string.Empty, t);

              UiHost           = new Control();

              Guid.TryParse(Module.Decrypt(string.Empty, t), out ProductGuid);
    }
}
