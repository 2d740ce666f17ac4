/*
 * Drives the library's tweaks by reflection. One theory builds every public non-abstract
 * IBooleanTweaker and checks that it reads back true and false, and another plants registry sub
 * keys for each cleaner and checks that only its own are removed. Facts cover a numeric and a
 * string tweak, temp and recycle bin cleaning, and starting the device manager. Launcher resolves
 * a cleaner from Tweaks by full name. NewFolder and Plant build throwaway folders holding two
 * entries, which is why cleaned folders are checked by entry count.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Threading;
using Interfaces;
using Microsoft.Win32;
using Xunit;

public class TweakLibraryTests
{
    /// <summary>
    /// Keeps only types whose base class is object and that sit in the five listed namespaces, so
    /// Launcher cannot find a launcher with any other base class or namespace.
    /// </summary>
    static readonly Type[] Tweaks = typeof(StartMenuTweaks.HideRun).Assembly.GetTypes()
        .Where(t => t.BaseType == typeof(object) && new[] { "MailTweakers", "SecurityTweaks", "StartMenuTweaks", "RecentCleaner", "SystemTools" }.Contains(t.Namespace))
        .ToArray();

    // Every boolean tweak of the library.
    public static IEnumerable<object[]> BooleanTweaks()
    {
        // Yields the assembly-qualified name because Type.GetType needs it to find a type outside
        // the test assembly.
        return typeof(StartMenuTweaks.HideRun).Assembly.GetTypes()
            .Where(t => t.IsPublic && !t.IsAbstract && typeof(IBooleanTweaker).IsAssignableFrom(t)).Select(t => new object[] { t.AssemblyQualifiedName });
    }

    [Theory]
    [MemberData(nameof(BooleanTweaks))]
    public void BooleanTweakReadsBackWhatItWrites(string type)
    {
        // Each tweak needs a public parameterless constructor, or CreateInstance throws and that
        // case fails.
        var tweak = (IBooleanTweaker)Activator.CreateInstance(Type.GetType(type));
        tweak.Value = true;
        Assert.True(tweak.Value);
        // Ends on false, so every boolean tweak is left off after its case.
        tweak.Value = false;
        Assert.False(tweak.Value);
    }

    [Fact]
    public void StartMenuSpeedWritesTheMenuShowDelayString()
    {
        var speed = new StartMenuTweaks.StartMenuSpeed();
        speed.Value = 300;
        Assert.Equal(300, speed.Value);
        // 300 reads back as a number, yet the registry holds it as a string value, as the kind
        // check shows.
        using (RegistryKey desktop = Registry.CurrentUser.OpenSubKey(@"Control Panel\Desktop"))
            Assert.Equal(RegistryValueKind.String, desktop.GetValueKind("MenuShowDelay"));
    }

    [Fact]
    public void OutlookTodayPageLocationKeepsTheFolder()
    {
        var location = new MailTweakers.OutlookTodayPageLocation();
        location.Value = "/srv/outlook/today";
        Assert.Equal("/srv/outlook/today", location.Value);
    }

    // Cleaner, the key under HKCU it works in, the sub keys it must remove there.
    public static IEnumerable<object[]> RegistryCleaners()
    {
        const string explorer = @"Software\Microsoft\Windows\CurrentVersion\Explorer";
        yield return new object[] { "RecentCleaner.CleanDAFileMenu", @"Software\SpeedBit\Download Accelerator", new[] { "Recent File List" } };
        yield return new object[] { "RecentCleaner.CleanIEWebAddresses", @"Software\Microsoft\Internet Explorer", new[] { "TypedURLs" } };
        yield return new object[] { "RecentCleaner.CleanMPFileMenu", @"Software\Microsoft\MediaPlayer\Player", new[] { "RecentFileList" } };
        yield return new object[] { "RecentCleaner.CleanRealPlayerFileMenu", @"Software\RealNetworks\RealPlayer\6.0\Preferences", new[] { "MostRecentClips1", "MostRecentClips2" } };
        yield return new object[] { "RecentCleaner.CleanRecentDocumentList", explorer, new[] { "RecentDocs" } };
        yield return new object[] { "RecentCleaner.CleanRunMenuItems", explorer, new[] { "RunMRU" } };
        yield return new object[] { "RecentCleaner.CleanWinZipFileMenu", @"Software\Nico Mak Computing\WinZip", new[] { "filemenu" } };
        yield return new object[] { "RecentCleaner.CleanWinZipSendTo", @"Software\Nico Mak Computing\WinZip", new[] { "extract" } };
        yield return new object[] { "RecentCleaner.CleanWordPadFileMenu", @"Software\Microsoft\Windows\CurrentVersion\Applets\Wordpad", new[] { "Recent File List" } };
        // These two rows come from other namespaces than RecentCleaner, and both namespaces are in
        // the Tweaks filter, so Launcher finds them too.
        yield return new object[] { "StartMenuTweaks.ResortStartMenu", explorer + @"\MenuOrder", new[] { "Start Menu" } };
        yield return new object[] { "SecurityTweaks.ResetWordSettings", @"Software\Microsoft\Office\12.0\Word", new[] { "Data" } };
    }

    [Theory]
    [MemberData(nameof(RegistryCleaners))]
    public void RegistryCleanerRemovesItsEntriesAndKeepsTheOthers(string type, string parent, string[] planted)
    {
        // Plants each expected sub key plus an Unrelated sibling, each holding a file value, so a
        // cleaner that removed the parent or every child would fail the second check.
        foreach (string name in planted.Concat(new[] { "Unrelated" }))
            using (RegistryKey key = Registry.CurrentUser.CreateSubKey(parent + @"\" + name))
                key.SetValue("File1", "/home/user/report.doc");

        Launcher(type).Launch();

        using (RegistryKey key = Registry.CurrentUser.OpenSubKey(parent))
        {
            // Mono's registry gives sub key names in lower case.
            Assert.Empty(key.GetSubKeyNames().Intersect(planted, StringComparer.OrdinalIgnoreCase));
            // Unrelated must survive, which rules out a cleaner that deletes all sub keys of the
            // parent.
            Assert.Contains("Unrelated", key.GetSubKeyNames(), StringComparer.OrdinalIgnoreCase);
        }
    }

    [Fact]
    public void CleanTempFileMenuEmptiesTheTempFoldersOnly()
    {
        string root = NewFolder();
        string[] temps = { Plant(Path.Combine(root, "temp")), Plant(Path.Combine(root, "tmp")) };
        string unrelated = Plant(Path.Combine(root, "documents"));
        // Keeps the old TEMP and TMP so the finally block restores them even if the cleaner
        // throws; setting a variable to null removes it, so a variable that was unset becomes
        // unset again.
        string oldTemp = Environment.GetEnvironmentVariable("TEMP"), oldTmp = Environment.GetEnvironmentVariable("TMP");
        Environment.SetEnvironmentVariable("TEMP", temps[0]);
        Environment.SetEnvironmentVariable("TMP", temps[1]);
        try
        {
            Launcher("RecentCleaner.CleanTempFileMenu").Launch();
        }
        finally
        {
            Environment.SetEnvironmentVariable("TEMP", oldTemp);
            Environment.SetEnvironmentVariable("TMP", oldTmp);
        }
        // Each temp folder still exists but has lost both a.tmp and the sub folder.
        Assert.All(temps, temp => Assert.Empty(Directory.GetFileSystemEntries(temp)));
        // The two entries, a.tmp and sub, show that the untouched folder kept its content.
        Assert.Equal(2, Directory.GetFileSystemEntries(unrelated).Length);
        Directory.Delete(root, true);
    }

    [Fact]
    public void CleanRecycleBinEmptiesTheBinOfEachDrive()
    {
        // The bins sit at the root of each drive, as Windows keeps them; here the drive is "/".
        string[] bins = { "/$Recycle.Bin", "/RECYCLER" };
        // Refuses to go on if either bin already exists, because the finally block deletes both
        // bins recursively.
        Assert.All(bins, bin => Assert.False(Directory.Exists(bin)));
        string unrelated = Plant(NewFolder());
        try
        {
            // Planting inside the try lets the finally block remove whatever bins exist even if
            // planting fails halfway.
            foreach (string bin in bins) Plant(Path.Combine(bin, "S-1-5-21-1000"));
            Launcher("RecentCleaner.CleanRecycleBin").Launch();
            Assert.All(bins, bin => Assert.Empty(Directory.GetFileSystemEntries(bin)));
            Assert.Equal(2, Directory.GetFileSystemEntries(unrelated).Length);
        }
        finally
        {
            foreach (string bin in bins.Where(Directory.Exists)) Directory.Delete(bin, true);
            Directory.Delete(unrelated, true);
        }
    }

    [Fact]
    public void DeviceManagerStartsMmcWithItsConsole()
    {
        // mmc.exe is not here: a stand-in of that name on PATH writes down how it was started.
        string folder = NewFolder(), record = Path.Combine(folder, "started.txt"), mmc = Path.Combine(folder, "mmc.exe");
        // The script writes its own file name followed by its arguments into the record file, so
        // the assertion sees exactly how the program was started.
        File.WriteAllText(mmc, "#!/bin/sh\necho \"$(basename \"$0\") $*\" > '" + record + "'\n");
        // Marks the script executable and waits for chmod to finish before the launcher can look
        // it up.
        System.Diagnostics.Process.Start("chmod", "+x '" + mmc + "'").WaitForExit();
        string path = Environment.GetEnvironmentVariable("PATH");
        // Prepends the folder with a ':' separator so this mmc.exe is found before any other on
        // PATH.
        Environment.SetEnvironmentVariable("PATH", folder + ":" + path);
        try
        {
            Launcher("SystemTools.DeviceManager").Launch();
        }
        finally
        {
            Environment.SetEnvironmentVariable("PATH", path);
        }
        // Launch may return before the started program has written its record, so this polls up to
        // 100 times, 100 ms apart, about 10 seconds in all.
        for (int i = 0; i < 100 && !File.Exists(record); i++) Thread.Sleep(100);
        Assert.Equal("mmc.exe devmgmt.msc", File.ReadAllText(record).Trim());
        Directory.Delete(folder, true);
    }

    static IProgramsLauncher Launcher(string type)
    {
        // Single throws when no type, or more than one, in Tweaks has this full name.
        return (IProgramsLauncher)Activator.CreateInstance(Tweaks.Single(t => t.FullName == type));
    }

    static string NewFolder()
    {
        // A GUID in "N" format is 32 hex digits without dashes, giving each call a fresh folder
        // under the temp path.
        return Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "tweaks-" + Guid.NewGuid().ToString("N"))).FullName;
    }

    // A folder holding one file and one sub folder with a file.
    static string Plant(string folder)
    {
        // CreateDirectory also creates the folder itself when it is missing, so Plant works on a
        // path that does not exist yet.
        Directory.CreateDirectory(Path.Combine(folder, "sub"));
        File.WriteAllText(Path.Combine(folder, "a.tmp"), "x");
        File.WriteAllText(Path.Combine(folder, "sub", "b.tmp"), "x");
        return folder;
    }
}
