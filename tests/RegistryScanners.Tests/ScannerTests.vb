Imports System.IO
Imports System.Threading
Imports System.Windows.Forms
Imports Microsoft.Win32
Imports Xunit

' Each scanner runs on entries planted in Mono's registry; what a test plants it deletes again.
Public Class ScannerTests
    Implements IDisposable

    ' The keys RegistryScanner reads here: its hidden key names come back unchanged.
    Const UserHive As String = "d291e095db181e853220f85c97431ed827074b52"
    ''' <summary>
    ''' The trailing backslash lets tests append a subkey name directly; Plant trims it before
    ''' splitting.
    ''' </summary>
    Const IeKey As String = "Software\Microsoft\Internet Explorer\"

    ''' <summary>
    ''' Each key path Plant had to create, with its root, in creation order, so Dispose can undo
    ''' them deepest first.
    ''' </summary>
    Private ReadOnly planted As New List(Of KeyValuePair(Of RegistryKey, String))
    ''' <summary>
    ''' A fresh folder per test instance, so the dead paths built from it exist nowhere else and
    ''' Dispose can delete it whole.
    ''' </summary>
    Private ReadOnly dir As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))
    Private ReadOnly statuses As New List(Of String)

    Public Sub New()
        Directory.CreateDirectory(dir)
    End Sub

    ' Deletes the planted keys, and the parents a test created once they are empty (other tests share them).
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Walks backwards so children, added after their parents, are handled first. A leaf loses
        ' its whole subtree, while a created parent goes only once it has no subkeys or values;
        ' keys that existed before Plant are never recorded. Example: planting IeKey & "x\y"
        ' records x, then x\y. The leaf x\y is removed, and then x is removed because it is empty.
        For i = planted.Count - 1 To 0 Step -1
            Dim root = planted(i).Key, p = planted(i).Value
            If leaves.Contains(p) Then root.DeleteSubKeyTree(p, False)
            Using k = root.OpenSubKey(p)
                If k IsNot Nothing AndAlso k.SubKeyCount = 0 AndAlso k.ValueCount = 0 Then root.DeleteSubKey(p, False)
            End Using
        Next
        ' Runs after the seteuid test has restored uid 0, so its unreadable folder can be deleted
        ' too.
        Directory.Delete(dir, True)
    End Sub

    Private ReadOnly leaves As New HashSet(Of String)

    Private Function Plant(ByVal root As RegistryKey, ByVal keyPath As String) As RegistryKey
        ' Records each prefix of the path that does not exist yet, then creates the whole path in
        ' one CreateSubKey call. The caller owns and closes the returned key.
        Dim p As String = ""
        For Each part In keyPath.TrimEnd("\"c).Split("\"c)
            p = If(p = "", part, p & "\" & part)
            If root.OpenSubKey(p) Is Nothing Then planted.Add(New KeyValuePair(Of RegistryKey, String)(root, p))
        Next
        leaves.Add(p)
        Return root.CreateSubKey(keyPath)
    End Function

    ' Starts the job as a page would (through IEventSource) and collects its rows until Closed.
    Private Function Scan(ByVal job As IEventSource(Of PageEntry), ByVal async As Boolean, Optional ByVal stopOnStatus As Boolean = False) As List(Of IListItem)
        Dim rows As New List(Of IListItem)
        ' A ManualResetEvent stays set once Closed fires, so a synchronous run that closes before
        ' WaitOne is still seen.
        Dim closed As New ManualResetEvent(False)
        AddHandler job.ItemsChanged, Sub(s, e) rows.Add(e)
        AddHandler job.StatusChanged, Sub(s, e)
                                          statuses.Add(job.Status)
                                          If stopOnStatus Then job.Stop()
                                      End Sub
        AddHandler job.Closed, Sub(s, e) closed.Set()
        job.Start(async)
        ' Waits up to 30 seconds, so a job that never closes fails here instead of hanging the
        ' run.
        Assert.True(closed.WaitOne(30000))
        Assert.False(job.IsRunning)
        Return rows
    End Function

    Private Function Key(ByVal row As IListItem) As String
        Return row.GetSubItemTexts()(0)
    End Function

    <Theory, InlineData(False), InlineData(True)>
    Public Sub RegistryScanner_ReportsDeadPathsInValueNamesAndData(ByVal async As Boolean)
        Dim gone As String = Path.Combine(dir, "gone.exe")
        ' Lets the ExpandString value below resolve to a file inside dir.
        Environment.SetEnvironmentVariable("RS_TEST_DIR", dir)
        Using k = Plant(Registry.CurrentUser, UserHive)
            ' Seven values: a dead path as a name, as plain data, quoted with arguments and
            ' through a variable, plus an existing folder, a bare relative name and a number; four
            ' rows are expected.
            k.SetValue(Path.Combine(dir, "missing.dll"), "")
            k.SetValue("data", gone)
            k.SetValue("quoted", """" & gone & """ -background")
            k.SetValue("expand", "%RS_TEST_DIR%/gone.sys", RegistryValueKind.ExpandString)
            k.SetValue("folder", dir)
            k.SetValue("relative", "gone.exe")
            k.SetValue("number", 1)
        End Using

        Dim rows = Scan(New RegistryScanner(), async)

        Assert.Equal(4, rows.Count)
        ' The subitems after the first two are exactly the hive name.
        Assert.All(rows, Sub(r) Assert.Equal(New String() {"HKEY_CURRENT_USER"}, r.GetSubItemTexts().Skip(2)))
        Dim texts = rows.Select(Function(r) Key(r)).ToList()
        ' The key column joins hive, key, value name and data without separators; here the name is
        ' the dead path and the data is empty.
        Assert.Contains("HKEY_CURRENT_USER" & UserHive & Path.Combine(dir, "missing.dll"), texts)
        Assert.Contains("HKEY_CURRENT_USER" & UserHive & "data" & gone, texts)
        Assert.Contains(UserHive, statuses)
        Assert.Equal({"Value data", "Value type", "Key"}, rows(0).GetColumnHeaders().Select(Function(h) h.Text))
    End Sub

    <Fact>
    Public Sub Scan_EndsAfterItsDelayOfRows()
        Using k = Plant(Registry.CurrentUser, UserHive)
            For i = 1 To 50
                k.SetValue(Path.Combine(dir, "missing" & i), "")
            Next
        End Using
        Dim rows = Scan(New RegistryScanner(), False)
        ' Fifty dead names are planted, and the scanner is expected to end before reporting all of
        ' them, anywhere from 20 to 44.
        Assert.InRange(rows.Count, 20, 44)
    End Sub

    <Theory, InlineData(False), InlineData(True)>
    Public Sub RegistryPathScanner_ReportsAutorunsPointingNowhere(ByVal async As Boolean)
        Using k = Plant(Registry.LocalMachine, "Autoruns")
            k.SetValue("Gone", Path.Combine(dir, "gone.exe"))
            k.SetValue("Here", dir)
        End Using

        Dim rows = Scan(New RegistryPathScanner(), async)

        ' Only the dead value is reported, keyed by value name and data, while the live one still
        ' appears as a key-and-name status.
        Assert.Equal({"Gone" & Path.Combine(dir, "gone.exe")}, rows.Select(Function(r) Key(r)))
        Assert.Contains("Autoruns\Here", statuses)
    End Sub

    <Theory, InlineData(False), InlineData(True)>
    Public Sub RegistryKeyScanner_ReportsEmptyKeyTreesAndNotExcludedOnes(ByVal async As Boolean)
        ' Mono gives key names in lower case.
        Dim tag As String = "rstest" & async.ToString().ToLower()
        ' Three trees: one with no values at any depth, one bare key, and one whose deepest key
        ' holds a value. The tag keeps the two theory cases apart.
        Plant(Registry.LocalMachine, IeKey & tag & "empty\sub\deeper").Close()
        Plant(Registry.LocalMachine, IeKey & tag & "other").Close()
        Using k = Plant(Registry.LocalMachine, IeKey & tag & "full\sub")
            k.SetValue("v", "x")
        End Using

        Dim rows = Scan(New RegistryKeyScanner(), async)

        ' Only the top keys of empty trees are reported, each prefixed by the scanned base path.
        ' Sorting takes scan order out of the comparison.
        Assert.Equal({IeKey & IeKey & tag & "empty", IeKey & IeKey & tag & "other"},
                     rows.Select(Function(r) Key(r)).Where(Function(t) t.Contains(tag)).OrderBy(Function(t) t))
        Assert.Contains(IeKey & tag & "full\sub", statuses)

        ' Excluding a row keeps a fresh scanner from reporting that key again.
        rows.First(Function(r) Key(r).EndsWith(tag & "other")).Exclude()
        rows = Scan(New RegistryKeyScanner(), async)
        Assert.Equal({IeKey & IeKey & tag & "empty"}, rows.Select(Function(r) Key(r)).Where(Function(t) t.Contains(tag)))
    End Sub

    <Theory, InlineData(False), InlineData(True)>
    Public Sub RegistryValueFixer_ReportsZeroAssociationsAndDeadNames(ByVal async As Boolean)
        Using k = Plant(Registry.LocalMachine, "FilesAssociation")
            k.SetValue("Zero", "0")
            k.SetValue("One", "1")
            k.SetValue("Text", "abc")
            k.SetValue(Path.Combine(dir, "gone.txt"), "1")
        End Using

        Dim rows = Scan(New RegistryValueFixer(), async)

        ' The "0" value and the dead-path name are reported; "1" and the non-numeric text are not.
        Assert.Equal({"FilesAssociationFilesAssociation" & Path.Combine(dir, "gone.txt") & "1", "FilesAssociationFilesAssociationZero0"},
                     rows.Select(Function(r) Key(r)).OrderBy(Function(t) t))
    End Sub

    <Theory, InlineData(False), InlineData(True)>
    Public Sub Stop_CancelsARunningScan(ByVal async As Boolean)
        ' Gives the scanner a key under IeKey, so it reports a status, and is stopped, before any
        ' row.
        Plant(Registry.LocalMachine, IeKey & "RsTestStop").Close()
        Dim rows = Scan(New RegistryKeyScanner(), async, stopOnStatus:=True)
        Assert.Empty(rows)
        Assert.Equal(IeKey, statuses(0))
    End Sub

    <Fact>
    Public Sub PageEntryGo_OpensTheRegistryEditorAtTheKey()
        Const regedit As String = "Software\Microsoft\Windows\CurrentVersion\Applets\Regedit"
        Plant(Registry.CurrentUser, regedit).Close()
        Dim row As IListItem = New PageEntry("HKEY_CURRENT_USER\", "Software\RsTestGo", "value", "", "", "")

        ' regedit is not here: the start call throws and the entry logs it.
        row.ContextMenu.MenuItems(0).PerformClick()

        ' The hive text ends in a backslash, so joining it to the path gives one full key path.
        Assert.Equal("HKEY_CURRENT_USER\Software\RsTestGo", Registry.CurrentUser.OpenSubKey(regedit).GetValue("LastKey"))
    End Sub

    <Fact>
    Public Sub RegistryCleaner_HasNoAclsOrReginiHere()
        Plant(Registry.CurrentUser, "RsTestCleaner").Close()
        ' A missing key gives False; an existing one throws PlatformNotSupportedException instead
        ' of answering.
        Assert.False(RegistryCleaner.HasDeletePermission(Registry.CurrentUser, "RsTestNoSuchKey"))
        Assert.Throws(Of PlatformNotSupportedException)(Function() RegistryCleaner.HasDeletePermission(Registry.CurrentUser, "RsTestCleaner"))
        ' With no Regini on PATH, RunDeleteCommand returns False, also for a path holding a quote.
        Assert.False(RegistryCleaner.RunDeleteCommand(Registry.CurrentUser, "RsTestCleaner"))
        Assert.False(RegistryCleaner.RunDeleteCommand(Registry.CurrentUser, "Rs""Test"))
    End Sub

    <Fact>
    Public Sub RegistryCleanerRunDeleteCommand_PassesTheKeyPathAsOneArgument()
        ' A Regini.exe on PATH that keeps its arguments, one a line.
        Dim regini = Path.Combine(dir, "Regini.exe"), oldPath = Environment.GetEnvironmentVariable("PATH")
        ' The script prints each argument on its own line into dir/args, and chmod makes it
        ' executable.
        IO.File.WriteAllText(regini, "#!/bin/sh" & vbLf & "printf '%s\n' ""$@"" > " & dir & "/args" & vbLf)
        Process.Start("chmod", "+x " & regini).WaitForExit()
        ' Prepends dir so this script is found first; Finally restores the old PATH even if the
        ' call throws.
        Environment.SetEnvironmentVariable("PATH", dir & ":" & oldPath)
        Try
            RegistryCleaner.RunDeleteCommand(Registry.CurrentUser, "RsTestCleaner")
        Finally
            Environment.SetEnvironmentVariable("PATH", oldPath)
        End Try
        Dim args = IO.File.ReadAllLines(Path.Combine(dir, "args"))
        Assert.Equal("HKEY_CURRENT_USER\RsTestCleaner", args.First())
        Assert.Equal("/C", args.Last())
    End Sub

    <Fact>
    Public Sub ScanSettingsInitialize_ReadsTheProgramsOptions()
        Using k = Plant(Registry.CurrentUser, "Software\" & ProductSettings.CompanyName & "\" & ProductSettings.ProductName)
            ' The default value is "1" only during the first Initialize; it is deleted before the
            ' second.
            k.SetValue("", "1")
            ScanSettings.Initialize()
            k.DeleteValue("")
        End Using
        Dim o = ScanSettings.Options
        Assert.True(o._initialized AndAlso o._cleanInternetCookies AndAlso o._cleanDumpFiles AndAlso o._cleanLocalTemp)
        Assert.Empty(o._excludedPaths)
        Assert.Equal(2, o._systemPaths.Count)

        ScanSettings.Initialize()
        ' With the default value gone, a second Initialize reads cookie cleaning as off.
        Assert.False(ScanSettings.Options._cleanInternetCookies)
    End Sub

    <Fact>
    Public Sub FileSystemHelper_AnswersForRealFilesAndFolders()
        Dim file = Path.Combine(dir, "a.txt")
        Directory.CreateDirectory(Path.Combine(dir, "sub"))
        IO.File.WriteAllText(file, "abc")
        IO.File.WriteAllText(Path.Combine(dir, "sub", ".b"), "defg")
        Dim stamp As New Date(2020, 5, 6, 7, 8, 9)
        IO.File.SetLastWriteTime(file, stamp)

        ' The 3 bytes in a.txt plus the 4 in sub/.b give 7, so the size counts subfolders and
        ' dot-named files.
        Assert.Equal("7", ScanSettings.FileSystemHelper.GetDirectorySize(dir))
        Assert.Equal("3", ScanSettings.FileSystemHelper.GetFileSize(file))
        Assert.Equal(CStr(stamp), ScanSettings.FileSystemHelper.GetFileLastWrite(file))
        Assert.True(ScanSettings.FileSystemHelper.IsFileFlagged(Path.Combine(dir, "sub", ".b")))
        Assert.False(ScanSettings.FileSystemHelper.IsFileFlagged(file))
        Assert.True(ScanSettings.FileSystemHelper.IsKnownTempFile(Path.Combine(dir, "Temp")))
        Assert.False(ScanSettings.FileSystemHelper.IsKnownTempFile(file))
    End Sub

    Private Declare Function seteuid Lib "libc" (ByVal euid As Integer) As Integer

    <Fact>
    Public Sub FileSystemHelperGetDirectorySize_CountsAroundASubfolderTheUserMayNotRead()
        IO.File.WriteAllText(Path.Combine(dir, "a.txt"), "abc")
        Directory.CreateDirectory(Path.Combine(dir, "locked"))
        IO.File.WriteAllText(Path.Combine(dir, "locked", "b.txt"), "defg")
        Process.Start("chmod", "000 " & Path.Combine(dir, "locked")).WaitForExit()
        ' Switching the effective user to 65534 needs root, so the test fails here when not run as
        ' root. Finally switches back to uid 0.
        Assert.Equal(0, seteuid(65534)) ' nobody
        Try
            ' Only a.txt's 3 bytes count: the locked folder's 4 bytes cannot be read by that user,
            ' and a size is still returned.
            Assert.Equal("3", ScanSettings.FileSystemHelper.GetDirectorySize(dir))
        Finally
            seteuid(0)
        End Try
    End Sub
End Class
