using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Resources;
using System.Threading;
using System.Globalization;

using Microsoft.Win32;

/// <summary>
/// The program's settings in the current user's registry, under Software\company\product as Init names them.
/// </summary>
public static class AppRegistry
{
  private static string keyPath = "Software";

  public static void Init(string company, string product, Guid productId)
  {
    keyPath = @"Software\" + company + @"\" + product;
  }

  public static T GetValue<T>(string name, T defaultValue)
  {
    return Read(name, defaultValue);
  }

  public static T Read<T>(string name, T defaultValue)
  {
    using (RegistryKey key = Registry.CurrentUser.OpenSubKey(keyPath))
    {
      object value = key == null ? null : key.GetValue(name);
      return value == null ? defaultValue : (T)Convert.ChangeType(value, typeof(T));
    }
  }

  public static void Write<T>(string name, T value)
  {
    using (RegistryKey key = Registry.CurrentUser.CreateSubKey(keyPath))
      key.SetValue(name, value);
  }
}

/// <summary>
/// Opens the session: writes the product, its version and the system to the log.
/// </summary>
public static class SessionInit
{
  public static void Init(string productName, string version)
  {
    MessageDialog.WriteLog(productName + " " + version + " " + Environment.OSVersion.VersionString);
  }
}

/// <summary>
/// Loads the localized texts Localizator.SG hands out: the resources of that base name in the assembly, in that culture.
/// </summary>
public static class LocalizationSetup
{
  public static void Init(Assembly assembly, string baseName, string cultureName)
  {
    Thread.CurrentThread.CurrentUICulture = new CultureInfo(cultureName);
    Localizator.SG.Resources = new ResourceManager(baseName, assembly);
  }
}

/// <summary>
/// Texts of the main window.
/// </summary>
public static class Language
{
  public static string AppTittle { get { return ProductSettings.ProductName; } }
  public static string StatusUnchangedStr { get { return "no changes"; } }
}

/// <summary>
/// The program's settings file: one name=value a line. A file with an empty path is neither read nor written.
/// </summary>
public static class SettingsStore
{
  public static readonly Dictionary<string, string> Values = new Dictionary<string, string>();

  public static void Load(string path)
  {
    if (path.Length == 0 || !File.Exists(path))
      return;
    foreach (string line in File.ReadAllLines(path).Where(l => l.Contains("=")))
      Values[line.Substring(0, line.IndexOf('='))] = line.Substring(line.IndexOf('=') + 1);
  }

  public static void Save(string path)
  {
    if (path.Length > 0)
      File.WriteAllLines(path, Values.Select(v => v.Key + "=" + v.Value));
  }
}

/// <summary>
/// The items the user unselected in this session; Export hands them to the store of the settings file
/// (SettingsStore.Save writes it).
/// </summary>
public class UnselectedItems
{
  public static readonly List<string> Items = new List<string>();

  public static UnselectedItems AddNew(string settingsPath)
  {
    return new UnselectedItems();
  }

  public void Export()
  {
    SettingsStore.Values["Unselected"] = string.Join("|", Items);
  }
}
