' Holds the cleanup settings in one shared CleanupOptions value, filled by Initialize from
' ConfigReader flags when the class is first used, along with path lists, setting-name constants
' and byte-formatting helpers. The nested FileSystemHelper answers shared queries about files and
' folders, such as times, sizes and attribute tests, and each query builds a fresh DirectoryInfo
' or FileInfo for the given path. Initialize can be called again to rebuild Options from scratch.
Imports System.IO

Public NotInheritable Class ScanSettings

    ''' <summary>
    ''' Plain value type with public fields; because Options is a shared field rather than a
    ''' property, callers change its members in place through ScanSettings.Options.
    ''' </summary>
    Public Structure CleanupOptions
        Public _deleteFiles As Boolean
        Public _deleteFolders As Boolean
        Public _clearRegistry As Boolean
        Public _logPath As String
        Public _excludedPaths As ArrayList
        Public _scanFolder As String
        Public _cleanInternetCookies As Boolean
        Public _cleanWbemLogs As Boolean
        Public _scanEnabled As Boolean
        Public _cleanTempInternetFiles As Boolean
        Public _cleanLocalTemp As Boolean
        Public _cleanDumpFiles As Boolean
        Public _cleanRootTemp As Boolean
        Public _cleanRecentFiles As Boolean
        Public _extraPaths As ArrayList
        Public _systemPaths As ArrayList
        Public _showProgress As Boolean
        Public _initialized As Boolean
    End Structure

    Public Class FileSystemHelper
        ''' <summary>
        ''' These shared fields are replaced by each call below, and no method reads a value left
        ''' behind by an earlier call.
        ''' </summary>
        Private Shared _dirInfo As IO.DirectoryInfo

        Private Shared _fileInfo As IO.FileInfo

        ''' <summary>
        ''' The DateTime value is converted to String implicitly on return.
        ''' </summary>
        Public Shared Function GetDirectoryLastAccess(ByVal location As String) As String
            _dirInfo = New IO.DirectoryInfo(location)
            Return (_dirInfo.LastAccessTime)
        End Function

        Public Shared Function GetDirectoryLastWrite(ByVal location As String) As String
            _dirInfo = New IO.DirectoryInfo(location)
            Return (_dirInfo.LastWriteTime)
        End Function

        ''' <summary>
        ''' Sums the file lengths in this folder, then recurses into each subfolder. A subfolder
        ''' that throws UnauthorizedAccessException during its own or any deeper listing adds
        ''' nothing, but an access error while listing the top folder itself is not caught here. For
        ''' example, files of 100 and 200 bytes plus a subfolder holding 50 bytes give 350.
        ''' </summary>
        Private Shared Function CalculateSize(ByVal folder As IO.DirectoryInfo) As Long
            Dim fileItem As IO.FileInfo
            Dim subFolder As IO.DirectoryInfo
            Dim files As IO.FileInfo()
            Dim total As Long = 0

            files = folder.GetFiles()

            For Each fileItem In files
                total = (total + fileItem.Length)
            Next

            For Each subFolder In folder.GetDirectories()
                Try
                    total = (total + FileSystemHelper.CalculateSize(subFolder))
                Catch ex As UnauthorizedAccessException
                End Try
            Next

            Return total
        End Function 'FolderSize

        ''' <summary>
        ''' Returns the byte total as a decimal string, for example "350".
        ''' </summary>
        Public Shared Function GetDirectorySize(ByVal location As String) As String
            _dirInfo = New IO.DirectoryInfo(location)
            Return FileSystemHelper.CalculateSize(_dirInfo).ToString
        End Function

        Public Shared Function GetFileLastAccess(ByVal location As String) As String
            _fileInfo = New IO.FileInfo(location)
            Return (_fileInfo.LastAccessTime)
        End Function

        Public Shared Function GetFileLastWrite(ByVal location As String) As String
            _fileInfo = New IO.FileInfo(location)
            Return (_fileInfo.LastWriteTime)
        End Function

        Public Shared Function GetFileSize(ByVal location As String) As String
            _fileInfo = New IO.FileInfo(location)
            Return (_fileInfo.Length.ToString)
        End Function

        Public Shared Function IsDirectoryReadOnly(ByVal location As String) As Boolean
            _dirInfo = New IO.DirectoryInfo(location)
            ' Matches the text of the attribute flags without regard to case, so "ReadOnly,
            ' Directory" contains ReadOnly and gives True.
            If (InStr(_dirInfo.Attributes.ToString, "ReadOnly", CompareMethod.Text) = 0) Then
                Return False
            End If
            Return True
        End Function

        Public Shared Function IsDirectoryHidden(ByVal location As String) As Boolean
            _dirInfo = New IO.DirectoryInfo(location)
            If (InStr(_dirInfo.Attributes.ToString, "Hidden", CompareMethod.Text) = 0) Then
                Return False
            End If
            Return True
        End Function

        ''' <summary>
        ''' Tests for the Hidden attribute through File.GetAttributes, which also accepts folder
        ''' paths.
        ''' </summary>
        Public Shared Function IsFileSystemFlagged(ByVal location As String) As Boolean
            If (InStr((File.GetAttributes(location).ToString), "Hidden", CompareMethod.Text) = 0) Then
                Return False
            End If
            Return True
        End Function

        Public Shared Function IsKnownTempFile(ByVal location As String) As Boolean
            Dim name As String
            name = Path.GetFileNameWithoutExtension(location)
            ' The comparison uses the name without its extension, so both C:\Temp and
            ' C:\Logs\Temp.log match.
            If name = "Cookies" Or name = "Recent" Or name = "Temp" Or name = "Temporary Internet Files" Or name = "IECompatCache" Then
                Return True
            End If
            Return False
        End Function

        Public Shared Function ShouldSkipDirectory(ByVal location As String) As Boolean
            ' check file or directory
            Select Case True
                ' A final name containing a dot is treated as a file and never skipped, so
                ' report.txt returns False.
                Case Path.GetFileName(location).ToLower Like "*.*"
                    Return False

                Case Not Path.GetFileName(location).ToLower Like "*.*"

                    _dirInfo = New IO.DirectoryInfo(location)

                    If (InStr(_dirInfo.Attributes.ToString, "", CompareMethod.Text) = 0) Then
                        Return False
                    End If
                    Return True
            End Select
            Return False

        End Function

        Public Shared Function IsFileFlagged(ByVal location As String) As Boolean
            ' Performs the same Hidden test as IsFileSystemFlagged, and the text match here also
            ' ignores case.
            If (InStr((File.GetAttributes(location).ToString), "hidden", CompareMethod.Text) = 0) Then
                Return False
            End If
            Return True
        End Function

    End Class

    ''' <summary>
    ''' Both shortcut constants hold identical text, so comparing against either one gives the same
    ''' result.
    ''' </summary>
    Public Const ScanInvalidShortcutsPrimary As String = "ScanForInvalidShortcuts"
    Public Const ScanForInvalidProgramFiles As String = "ScanForInvalidProgramFiles"
    Public Const ScanInvalidShortcutsSecondary As String = "ScanForInvalidShortcuts"
    '
    ' Registry KEY
    '
    Public Const ScanForInvalidStartMenu As String = "ScanForInvalidStartMenu"
    Public Const ScanQuick As String = "ScanQuick"
    Public Const ScanForTempFiles As String = "ScanForTempFiles"
    '
    ' Temp folders
    '
    Public Const InternetCookies As String = "InternetCookies"
    Public Const WbemLogs As String = "WbemLogs"
    Public Const WindowsTemp As String = "WindowsTemp"
    Public Const TempInternetFiles As String = "TempInternetFiles"
    Public Const LocalTemp As String = "LocalTemp"
    Public Const DumpFiles As String = "DumpFiles"
    Public Const RootTemp As String = "RootTemp"
    Public Const RecentFiles As String = "RecentFiles"

    ''' <summary>
    ''' Filled by the shared constructor before the first access to any ScanSettings member.
    ''' </summary>
    Public Shared Options As CleanupOptions

    Shared Sub New()
        Initialize()
    End Sub

    Public Shared Sub Initialize()

        ' Replacing the whole structure resets every field not assigned below, such as
        ' _deleteFiles, to False or Nothing.
        Options = New CleanupOptions()

        Options._cleanInternetCookies = ConfigReader.ReadFlag("")
        Options._cleanDumpFiles = ConfigReader.ReadFlag("")
        Options._cleanTempInternetFiles = ConfigReader.ReadFlag("")
        Options._cleanWbemLogs = ConfigReader.ReadFlag("")
        Options._cleanRecentFiles = ConfigReader.ReadFlag("")
        Options._cleanLocalTemp = ConfigReader.ReadFlag("")
        Options._excludedPaths = New System.Collections.ArrayList

        ' Exclusions are loaded only when this flag is set; otherwise the list stays empty but is
        ' never Nothing.
        If ConfigReader.ReadFlag("") Then
            LoadExcludedPaths()
        End If

        Options._systemPaths = New System.Collections.ArrayList

        LoadSystemPaths()

        ' The options are marked as loaded only after both lists exist.
        Options._initialized = True

    End Sub

    Private Shared Sub LoadSystemPaths()

        ' The first entry of the system path list is the Windows system folder.
        Options._systemPaths.Add(System.Environment.SystemDirectory)

        Options._systemPaths.Add(System.Environment.GetEnvironmentVariable(""))

    End Sub

    Private Shared Sub LoadExcludedPaths()
        Dim paths() As String
        Dim excluded As String = ""

        paths = excluded.Split(New String() {""}, System.StringSplitOptions.RemoveEmptyEntries)
        Options._excludedPaths.AddRange(paths)

    End Sub

    ''' <summary>
    ''' Divides by 1024 three times in floating point, so 2147483648 bytes becomes 2 before
    ''' formatting.
    ''' </summary>
    Public Shared Function FormatGigabytes(ByVal bytes As Long) As String
        Return Format(bytes / 1024 / 1024 / 1024, "")
    End Function

    Public Shared Function FormatMegabytes(ByVal bytes As Long) As String
        ' For example, 5242880 bytes becomes 5 before formatting.
        Return Format((bytes / 1024 / 1024), "")
    End Function

End Class
