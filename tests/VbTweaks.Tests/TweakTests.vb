''' <summary>
''' Checks the tweak types of the assembly that holds RegistryHelper against the live registry and
''' desktop, and checks RegistryHelper's own read, write and delete helpers. Tweaks holds the public
''' types of that assembly. Named filters them by interface into one-name rows that the three
''' theories take through MemberData, and Create builds each tweak from that name. Most facts set a
''' value, read it straight from the registry, then set it back or delete what they wrote.
''' RegistryHelperTests rebuilds its own key before each read and deletes it again in Dispose.
''' </summary>
Public Class TweakTests
    ''' <summary>
    ''' Only public types are kept, so type names must be unique among them for Single in Create to
    ''' succeed.
    ''' </summary>
    Private Shared ReadOnly Tweaks As Type() = GetType(RegistryHelper).Assembly.GetTypes().Where(Function(t) t.IsPublic).ToArray()

    ' Left out, each for its own reason: RegistryFlagTweak and StringMatchTweaker tell their states apart only by
    ' hidden names and paths (empty here, so both states fall on one value, one empty file path); RegistryKeyRemovalTweak
    ' is an action.
    Private Shared ReadOnly NotReadBack As String() = {"RegistryFlagTweak", "StringMatchTweaker", "RegistryKeyRemovalTweak"}

    ''' <summary>
    ''' Single throws when no type or several types carry the name, and CType throws when the built
    ''' object does not implement T, so a renamed tweak fails loudly. Activator.CreateInstance needs
    ''' a public parameterless constructor.
    ''' </summary>
    Private Shared Function Create(Of T)(ByVal name As String) As T
        Return CType(Activator.CreateInstance(Tweaks.Single(Function(x) x.Name = name)), T)
    End Function

    ''' <summary>
    ''' Each row is a one-element array holding the type name, the shape MemberData expects, so each
    ''' theory case is listed under its tweak's name. Any type assignable to kind counts unless its
    ''' name is in NotReadBack.
    ''' </summary>
    Private Shared Function Named(ByVal kind As Type) As IEnumerable(Of Object())
        Return Tweaks.Where(Function(t) kind.IsAssignableFrom(t) AndAlso Not NotReadBack.Contains(t.Name)).Select(Function(t) New Object() {t.Name})
    End Function

    Public Shared Function BooleanTweaks() As IEnumerable(Of Object())
        Return Named(GetType(IBooleanTweaker))
    End Function

    Public Shared Function IntervalTweaks() As IEnumerable(Of Object())
        Return Named(GetType(IIntervalSelecter))
    End Function

    Public Shared Function SelectTweaks() As IEnumerable(Of Object())
        Return Named(GetType(ISelectTweaker))
    End Function

    ''' <summary>
    ''' Writing True and then False, with a read after each, catches a getter fixed to one answer,
    ''' because a constant fails one of the two asserts.
    ''' </summary>
    <Theory, MemberData(NameOf(BooleanTweaks))>
    Public Sub BooleanTweakReadsBackWhatItWrites(ByVal name As String)
        Dim tweak As IBooleanTweaker = Create(Of IBooleanTweaker)(name)
        tweak.Value = True
        Assert.True(tweak.Value)
        tweak.Value = False
        Assert.False(tweak.Value)
    End Sub

    <Theory, MemberData(NameOf(IntervalTweaks))>
    Public Sub IntervalTweakReadsBackAValueInItsRange(ByVal name As String)
        Dim tweak As IIntervalSelecter = Create(Of IIntervalSelecter)(name)
        ' MinVal + Step is the first stepped value above the minimum: MinVal 0 with Step 5 gives
        ' 5. InRange checks the range before the write, so a failure there points at the bounds.
        Dim value As Integer = tweak.MinVal + tweak.Step
        Assert.InRange(value, tweak.MinVal, tweak.MaxVal)
        tweak.Value = value
        Assert.Equal(value, tweak.Value)
    End Sub

    ''' <summary>
    ''' Each select must expose exactly three choices. After choice i is set True, only that choice
    ''' may read True; with i = 1 the row must read False, True, False.
    ''' </summary>
    <Theory, MemberData(NameOf(SelectTweaks))>
    Public Sub SelectingAChoiceMakesItTheOnlyOneThatReadsTrue(ByVal name As String)
        Dim choices As IBooleanTweaker() = Create(Of ISelectTweaker)(name).Values
        Assert.Equal(3, choices.Length)
        ' Passing False makes DeleteValue skip a missing value without throwing, so the test
        ' starts with no stored choice either way.
        Registry.LocalMachine.DeleteValue("", False) ' both selects' hidden key and name are empty: HKLM's own default value
        ' Reading every choice before any write checks that an unset state reads without throwing.
        Assert.All(choices, Sub(c) Assert.IsType(Of Boolean)(c.Value))
        For i As Integer = 0 To choices.Length - 1
            choices(i).Value = True
            For j As Integer = 0 To choices.Length - 1
                Assert.Equal(i = j, choices(j).Value)
            Next
        Next
    End Sub

    ''' <summary>
    ''' The values are read through Registry directly rather than through the tweaks, so a getter
    ''' that only echoes its setter cannot pass. Both toggles are set False at the end.
    ''' </summary>
    <Fact>
    Public Sub TogglesWriteTheirValueNameUnderTheirKey()
        Create(Of IBooleanTweaker)("CurrentUserRegistryToggle").Value = True
        Assert.Equal(1, Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Explorer\Advanced").GetValue("Hidden"))
        Create(Of IBooleanTweaker)("LocalMachineKeyToggle").Value = True
        Assert.Equal("Common Places ItemsDisplayed=*3", Registry.LocalMachine.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Explorer\ComDlg32\CLSID").GetValue("{CABFCA27-D649-4FD7-845E-B0DF320A99C7}"))
        Create(Of IBooleanTweaker)("CurrentUserRegistryToggle").Value = False
        Create(Of IBooleanTweaker)("LocalMachineKeyToggle").Value = False
    End Sub

    ''' <summary>
    ''' ClassicFoldersTweak set True must write WebView 0, the inverse of the other two, which write
    ''' 1.
    ''' </summary>
    <Fact>
    Public Sub DwordTweaksWriteTheWindowsValueTheirNameTells()
        Const policies As String = "Software\Microsoft\Windows\CurrentVersion\Policies\Explorer"
        Const advanced As String = "Software\Microsoft\Windows\CurrentVersion\Explorer\Advanced"
        Create(Of IBooleanTweaker)("NoRecentDocsMenuTweak").Value = True
        Create(Of IBooleanTweaker)("TaskbarNoThumbnailTweak").Value = True
        Create(Of IBooleanTweaker)("ClassicFoldersTweak").Value = True
        Assert.Equal(1, Registry.CurrentUser.OpenSubKey(policies).GetValue("NoRecentDocsMenu"))
        Assert.Equal(1, Registry.CurrentUser.OpenSubKey(policies).GetValue("TaskbarNoThumbnail"))
        Assert.Equal(0, Registry.CurrentUser.OpenSubKey(advanced).GetValue("WebView"))
        RegistryHelper.DeleteValue(Registry.CurrentUser, policies, "NoRecentDocsMenu")
        RegistryHelper.DeleteValue(Registry.CurrentUser, policies, "TaskbarNoThumbnail")
        RegistryHelper.DeleteValue(Registry.CurrentUser, advanced, "WebView")
    End Sub

    <Fact>
    Public Sub ZipFolderTweakSwitchedOffKeepsTheFolderClassKey()
        ' existed is taken before the marker is written, because the write may create Folder. The
        ' cleanup then removes only the marker, or the whole key if the key was new.
        Dim existed As Boolean = Registry.ClassesRoot.OpenSubKey("Folder") IsNot Nothing
        RegistryHelper.SetValue(Registry.ClassesRoot, "Folder", "VbTweaksTests", "kept", RegistryValueKind.String)
        Dim tweak As IBooleanTweaker = Create(Of IBooleanTweaker)("IT_ZipFolder")
        tweak.Value = True
        tweak.Value = False
        Assert.Equal("kept", RegistryHelper.GetValue(Registry.ClassesRoot, "Folder", "VbTweaksTests", Nothing))
        If existed Then RegistryHelper.DeleteValue(Registry.ClassesRoot, "Folder", "VbTweaksTests") Else RegistryHelper.DeleteKey(Registry.ClassesRoot, "Folder")
    End Sub

    <Fact>
    Public Sub KeyRemovalTweakDeletesTheExplorerAdvancedKeyWhicheverWayItIsSet()
        Const advanced As String = "Software\Microsoft\Windows\CurrentVersion\Explorer\Advanced"
        Dim tweak As IBooleanTweaker = Create(Of IBooleanTweaker)("RegistryKeyRemovalTweak")
        ' Hidden is written before each pass so the key exists. Whichever value is set, the key
        ' must be gone afterwards and Value must read False.
        For Each value As Boolean In {True, False}
            RegistryHelper.SetValue(Registry.CurrentUser, advanced, "Hidden", 1, RegistryValueKind.DWord)
            tweak.Value = value
            Assert.Null(Registry.CurrentUser.OpenSubKey(advanced))
            Assert.False(tweak.Value)
        Next
    End Sub

    <Fact>
    Public Sub ProgramLauncherGoesOnAndWritesNothingWhileTheFileNameIsHidden()
        Dim desktop As String = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
        ' A missing desktop folder counts as 0, so the lambda never throws.
        Dim count As Func(Of Integer) = Function() If(IO.Directory.Exists(desktop), IO.Directory.GetFiles(desktop).Length, 0)
        Dim before As Integer = count()
        Create(Of IProgramsLauncher)("ProgramLauncher").Launch()
        Assert.Equal(before, count())
    End Sub

    <Fact>
    Public Sub AssociationChangeNotificationGoesOnWithoutShell32()
        ' There is no assert: the test passes if the call returns without an exception.
        ShellNotifier.NotifyAssociationChanged()
    End Sub
End Class

Public Class RegistryHelperTests
    Implements IDisposable
    Private Const Key As String = "Software\VbTweaksTests"

    ''' <summary>
    ''' The key is deleted first, so Nothing really reads as a missing value. The kind follows the
    ''' .NET type: Byte() is written as Binary, String as String, and anything else as DWord. With
    ''' default 0, Read(5, False) stores DWord 5 and is expected to give False.
    ''' </summary>
    Private Shared Function Read(ByVal value As Object, ByVal sense As Boolean) As Boolean
        RegistryHelper.DeleteKey(Registry.CurrentUser, Key)
        If value IsNot Nothing Then RegistryHelper.SetValue(Registry.CurrentUser, Key, "v", value, If(TypeOf value Is Byte(), RegistryValueKind.Binary, If(TypeOf value Is String, RegistryValueKind.String, RegistryValueKind.DWord)))
        Return RegistryHelper.GetValue(Registry.CurrentUser, Key, "v", 0, sense)
    End Function

    <Fact>
    Public Sub BooleanShapeIsTrueWhenValueIsNotZeroAsSenseAsks()
        Assert.True(Read(5, True))
        Assert.False(Read(5, False))
        Assert.False(Read(0, True))
        Assert.True(Read(0, False))
        ' With no value, the default 0 applies, so the result follows the zero case.
        Assert.False(Read(Nothing, True))
        Assert.True(Read(Nothing, False))
    End Sub

    <Fact>
    Public Sub BooleanShapeReadsBinaryDataByItsBytesAndTextThatIsNoNumberAsNotZero()
        ' Zero bytes read as zero and any nonzero byte as nonzero. The texts "0" and "1" parse as
        ' numbers, while the empty string, being no number, is expected to give True.
        Assert.False(Read(New Byte() {0, 0, 0, 0}, True))
        Assert.True(Read(New Byte() {25, 0, 0, 0}, True))
        Assert.False(Read("0", True))
        Assert.True(Read("1", True))
        Assert.True(Read("", True))
    End Sub

    <Fact>
    Public Sub DeleteKeyTakesAFullPathUnderEachHive()
        ' A subkey is written so that the delete must remove a key that has children, named by a
        ' full path that starts with the hive name.
        RegistryHelper.SetValue(Registry.LocalMachine, Key & "\Sub", "v", 1, RegistryValueKind.DWord)
        RegistryHelper.DeleteKey("HKEY_LOCAL_MACHINE\" & Key)
        Assert.Null(Registry.LocalMachine.OpenSubKey(Key))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Only the HKCU key is removed here. The HKLM key is removed only by
        ' DeleteKeyTakesAFullPathUnderEachHive itself.
        RegistryHelper.DeleteKey(Registry.CurrentUser, Key)
    End Sub
End Class
