/*
 * Checks string, binary and launcher tweaks against the registry and the file system. String
 * tweaks write a string on one side and delete the value on the other, and the taskbar auto-hide
 * tweak rewrites a single byte of a binary blob. The download folder must read back as it was
 * written, and two IProgramsLauncher actions create a desktop shortcut file and remove a saved
 * menu order. RegistryHelper seeds and reads values wherever a test must prepare or inspect state.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using Interfaces;
using Microsoft.Win32;
using Xunit;

public class StringBinaryAndLauncherTests
{
    [Fact]
    public void StringTweakWritesStringsAndDeletesTheNullSide()
    {
        var arrow = new DesktopTweaks.RemoveArrowShortcut();
        arrow.Value = false;
        using (RegistryKey lnk = Registry.ClassesRoot.OpenSubKey("lnkfile"))
        {
            Assert.Equal(RegistryValueKind.String, lnk.GetValueKind("IsShortcut"));
            Assert.Equal("", lnk.GetValue("IsShortcut"));
        }
        arrow.Value = true;
        using (RegistryKey lnk = Registry.ClassesRoot.OpenSubKey("lnkfile"))
            Assert.Null(lnk.GetValue("IsShortcut"));

        var debugger = new InternetExplorerTweaks.DisableScriptDebuger();
        debugger.Value = false;
        using (RegistryKey main = Registry.CurrentUser.OpenSubKey(@"Software\Microsoft\Internet Explorer\Main"))
            Assert.Equal("no", main.GetValue("Disable Script Debugger"));
        Assert.False(debugger.Value);
    }

    [Fact]
    public void AutoHideTaskbarChangesOnlyItsBit()
    {
        const string key = @"Software\Microsoft\Windows\CurrentVersion\Explorer\StuckRects2";
        // Builds 40 bytes where byte 8 is 2 and every other byte i holds i + 100, so byte 0 is 100
        // and byte 39 is 139, and any change outside byte 8 shows up in the comparison.
        byte[] saved = Enumerable.Range(0, 40).Select(i => (byte)(i == 8 ? 2 : i + 100)).ToArray();
        RegistryHelper.SetValue(Registry.CurrentUser, key, "Settings", saved, RegistryValueKind.Binary);
        new AutoHideTaskbar().Value = true;
        byte[] written = (byte[])RegistryHelper.GetValue(Registry.CurrentUser, key, "Settings", null);
        // Turning auto-hide on takes byte 8 from 2 to 3, which sets its lowest bit and leaves the
        // bit worth 2 as it was.
        Assert.Equal(3, written[8]);
        // Putting byte 8 back makes the array equal the seed only if no other byte moved.
        written[8] = 2;
        Assert.Equal(saved, written);
    }

    [Fact]
    public void DownloadDirLocationKeepsTheFolder()
    {
        var location = new InternetExplorerTweaks.DownloadDirLocation();
        location.Value = "/srv/downloads";
        Assert.Equal("/srv/downloads", location.Value);
        Assert.Equal("/srv/downloads", RegistryHelper.GetValue(Registry.CurrentUser, @"Software\Microsoft\Internet Explorer", "Download Directory", null));
    }

    [Fact]
    public void CreatorMakesItsShortcutOnTheDesktopFolder()
    {
        string path = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory), "Lock Computer.desktop");
        // Removes any earlier shortcut first, so the check below cannot pass on a file left behind
        // by an earlier run.
        File.Delete(path);
        IProgramsLauncher creator = new Desktop.CreateLockComputer();
        creator.Launch();
        try
        {
            // The shortcut is a .desktop file whose Exec line runs the LockWorkStation entry of
            // user32.dll through rundll32.exe.
            Assert.Contains("Exec=rundll32.exe user32.dll,LockWorkStation", File.ReadAllLines(path));
        }
        finally
        {
            File.Delete(path);
        }
    }

    [Fact]
    public void ResortFavoritesDropsTheSavedOrder()
    {
        const string order = @"Software\Microsoft\Windows\CurrentVersion\Explorer\MenuOrder\Favorites";
        RegistryHelper.SetValue(Registry.CurrentUser, order + @"\Links", "Order", new byte[] { 1, 2 }, RegistryValueKind.Binary);
        IProgramsLauncher resort = new InternetExplorerTweaks.ResortFavorites();
        resort.Launch();
        // Launching removes the whole Favorites order key, not only the Links sub key that holds
        // the seeded value.
        Assert.Null(Registry.CurrentUser.OpenSubKey(order));
        // A second launch with the key already gone must not throw.
        resort.Launch();
    }
}
