/*
 * Checks how DWORD registry tweaks write and clear their values: a policy flag set to 1 and
 * deleted when turned off, an inverted setting that writes 0 for on and 1 for off, and two Control
 * Panel hiding tweaks that share one DisallowCpl switch and one list of names. Each test flips a
 * tweak's Value and reads the registry back, either through Read or through a key it opens itself.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Interfaces;
using Microsoft.Win32;
using Xunit;

public class DwordTweakTests
{
    const string ExplorerPolicies = @"Software\Microsoft\Windows\CurrentVersion\Policies\Explorer";
    const string DisallowCpl = ExplorerPolicies + @"\DisallowCpl";

    /// <summary>
    /// Returns null both when the key is missing and when the value is absent, so a test can assert
    /// deletion without caring which level is gone.
    /// </summary>
    static object Read(RegistryKey root, string key, string name)
    {
        using (RegistryKey k = root.OpenSubKey(key))
            return k == null ? null : k.GetValue(name);
    }

    [Fact]
    public void PolicyWithoutOffValueIsDeletedWhenFalse()
    {
        var tweak = new SecurityTweaks.DisableTaskbarContextMenu();
        tweak.Value = true;
        using (RegistryKey k = Registry.CurrentUser.OpenSubKey(ExplorerPolicies))
        {
            Assert.Equal(RegistryValueKind.DWord, k.GetValueKind("NoTrayContextMenu"));
            Assert.Equal(1, k.GetValue("NoTrayContextMenu"));
        }
        tweak.Value = false;
        Assert.Null(Read(Registry.CurrentUser, ExplorerPolicies, "NoTrayContextMenu"));
    }

    [Fact]
    public void InvertedSettingWritesOnAndOffValues()
    {
        const string key = @"SOFTWARE\Microsoft\PCHealth\ErrorReporting";
        var tweak = new WindowsErrorReports.DisableErrorReporting();
        tweak.Value = true;
        Assert.Equal(0, Read(Registry.LocalMachine, key, "DoReport"));
        tweak.Value = false;
        Assert.Equal(1, Read(Registry.LocalMachine, key, "DoReport"));
        using (RegistryKey k = Registry.LocalMachine.CreateSubKey(key))
            k.SetValue("DoReport", 2, RegistryValueKind.DWord);
        // A stored 2 is neither the value written for on (0) nor for off (1), and it reads back as
        // false.
        Assert.False(tweak.Value);
    }

    [Fact]
    public void HiddenCplItemsShareTheListAndTheSwitch()
    {
        var odbc = new ControlPanelTweaks.HideODBC();
        var time = new ControlPanelTweaks.HideTimeAndDate();
        odbc.Value = true;
        time.Value = true;
        Assert.Equal(1, Read(Registry.CurrentUser, ExplorerPolicies, "DisallowCpl"));
        Assert.Equal("odbccp32.cpl", Read(Registry.CurrentUser, DisallowCpl, "odbccp32.cpl"));

        odbc.Value = false;
        Assert.Null(Read(Registry.CurrentUser, DisallowCpl, "odbccp32.cpl"));
        // Clearing one item removes only its own name from the list, and the other item still
        // reads as hidden, so clearing one item leaves the shared switch set.
        Assert.True(time.Value);

        using (RegistryKey k = Registry.CurrentUser.CreateSubKey(ExplorerPolicies))
            k.SetValue("DisallowCpl", 0, RegistryValueKind.DWord);
        // The time item's name is still listed, yet with the switch at 0 it reads as not hidden,
        // so reading true needs both the switch and the listed name.
        Assert.False(time.Value);
        // Turns the remaining item off so the test leaves neither item hidden.
        time.Value = false;
    }
}
