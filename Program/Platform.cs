using System;
using System.Diagnostics;
using System.Security.Principal;
using System.Windows.Forms;

/// <summary>
/// The system the program runs on, read from Environment.OSVersion's version numbers as Program.Main does.
/// </summary>
public static class Platform
{
  private static Version Version { get { return Environment.OSVersion.Version; } }

  public static bool IsVista() { return Version.Major == 6 && Version.Minor == 0; }
  public static bool IsVistaOrLonger() { return Version.Major >= 6; }
  public static bool IsServer() { return Version.Major == 5 && Version.Minor == 2; }
  public static bool IsWin64() { return Environment.Is64BitOperatingSystem; }
  public static bool IsWow64() { return Environment.Is64BitOperatingSystem && !Environment.Is64BitProcess; }
  public static string GetOSName() { return Environment.OSVersion.VersionString; }
}

public static class SystemHelper
{
  public static bool IsAdministrator()
  {
    return new WindowsPrincipal(WindowsIdentity.GetCurrent()).IsInRole(WindowsBuiltInRole.Administrator);
  }

  /// <summary>The shell, restarted at exit so that the changed tweaks take effect.</summary>
  public static string GetRestartTarget() { return "explorer"; }

  /// <summary>No restart where the shell is not running.</summary>
  public static bool IsRestartSuppressed() { return Process.GetProcessesByName(GetRestartTarget()).Length == 0; }

  public static void ProcessEvents() { Application.DoEvents(); }
}

/// <summary>
/// Restarts a program: ends its running processes and starts it again.
/// </summary>
public class RestartTask
{
  private readonly string processName;

  public RestartTask(string processName)
  {
    this.processName = processName;
  }

  public void Run()
  {
    foreach (Process process in Process.GetProcessesByName(processName))
    {
      process.Kill();
      process.WaitForExit();
    }
    Process.Start(processName);
  }
}
