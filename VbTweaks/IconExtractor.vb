Imports System.Runtime.InteropServices
Public Module IconExtractor

    ''' <summary>
    ''' The handle is declared as a 32-bit Integer, so callers pass IntPtr.ToInt32() or the Integer
    ''' handles that ExtractIconEx fills in.
    ''' </summary>
    Public Declare Function DestroyIcon Lib "user32.dll" (ByVal hIcon As Integer) As Integer

    Private Declare Function ExtractIcon Lib "shell32.dll" Alias "ExtractIconA" (ByVal hInstance As IntPtr, ByVal file As String, ByVal resourceId As Integer _
            ) As IntPtr

    ''' <summary>
    ''' Fills largeIcon and smallIcon ByRef with handles for the icon at index; ExtractBitmap treats
    ''' the returned count of extracted icons as its success test.
    ''' </summary>
    Private Declare Function ExtractIconEx Lib "shell32.dll" Alias "ExtractIconExA" (ByVal file As String, ByVal index As Integer, ByRef largeIcon As Integer _
            , ByRef smallIcon As Integer, ByVal iconsToExtract As Integer) As Integer

    ''' <summary>
    ''' Imported by ordinal 62 rather than by name, with Unicode strings. iconPath carries the
    ''' starting file in and the chosen file out, size is its capacity, and iconIndex comes back
    ''' ByRef.
    ''' </summary>
    Public Declare Unicode Function PickIconDlg Lib "shell32.dll" Alias "#62" (ByVal hOwner As IntPtr, ByVal iconPath As System.Text.StringBuilder, ByVal size As Integer, ByRef iconIndex As Integer) As Integer

    Private Declare Auto Function SHGetFileInfo Lib "shell32" (ByVal pszPath As String, ByVal dwFileAttributes As Integer, ByRef psfi As ShellFileInfo, ByVal cbFileInfo As Integer, ByVal uFlags As FileInfoFlags) As Integer

    Public Function GetIconBitmap(ByVal file As String, ByVal resourceId As Integer) As Bitmap
        Try
            ' The instance handle is the HINSTANCE of the first module of the running assembly.
            ' DestroyIcon runs only after Bitmap.FromHicon has built the bitmap, and any exception
            ' falls through to Nothing.
            Dim hIcon As IntPtr = ExtractIcon(Marshal.GetHINSTANCE(Reflection.Assembly.GetExecutingAssembly().GetModules()(0)), file, resourceId)
            Dim resBitmap As Bitmap = Bitmap.FromHicon(hIcon)
            DestroyIcon(hIcon.ToInt32())
            Return resBitmap
        Catch ex As Exception
        End Try
        Return Nothing
    End Function

    Public Function LoadModuleIcon(ByVal file As String, ByVal resourceId As Integer) As Icon
        Try
            Dim currentModule As Reflection.Module = Reflection.Assembly.GetExecutingAssembly().GetModules()(0)
            ' hIcon is handed to Icon.FromHandle and never destroyed here, so it has to live as
            ' long as the returned Icon is in use.
            Dim hInstance As IntPtr = Marshal.GetHINSTANCE(currentModule)
            Dim hIcon As IntPtr = ExtractIcon(hInstance, file, resourceId)
            ' ExtractIcon reports no icon as 0 and an unsupported file as 1; both return Nothing.
            If hIcon.ToInt32() = 0 OrElse hIcon.ToInt32() = 1 Then
                Return Nothing
            End If
            Return Icon.FromHandle(hIcon)
        Catch ex As Exception
        End Try
        Return Nothing
    End Function

    Public Function GetShellIcon(ByVal path As String, ByVal sizeKind As IconSize, Optional ByVal savePath As String = "") As Icon
        Try
            ' The Boolean argument is not used; the constructor only sets every field to zero or
            ' Nothing.
            Dim info As New ShellFileInfo(True)
            Dim infoSize As Integer = Marshal.SizeOf(info)
            ' Icon plus UseFileAttributes is &H110; adding sizeKind sets the size bit, e.g. Small
            ' gives &H110 + 1 = &H111 and Large leaves &H110.
            Dim flags As FileInfoFlags = FileInfoFlags.Icon Or FileInfoFlags.UseFileAttributes
            flags = CType(flags + sizeKind, FileInfoFlags)
            ' The return value is not checked, so a failed lookup shows up only through IconHandle
            ' and any exception is swallowed by the Catch below.
            SHGetFileInfo(path, 256, info, infoSize, flags)
            Dim resIcon As Icon = Icon.FromHandle(info.IconHandle)
            ' Nothing or an empty savePath skips saving; otherwise the file is created or
            ' overwritten with the icon data.
            If savePath IsNot Nothing AndAlso savePath <> "" Then
                Using stream As New IO.FileStream(savePath, IO.FileMode.Create)
                    resIcon.Save(stream)
                End Using
            End If
            ' Every icon this function returns is also kept in LoadedIcons, so it stays referenced
            ' after the caller drops it.
            LoadedIcons.Add(resIcon)
            Return resIcon
        Catch ex As Exception
        End Try
        Return Nothing
    End Function

    Public Function ExtractBitmap(ByVal location As String, ByVal index As Short, ByVal returnOriginalSizeIfAvailable As Boolean) As Bitmap
        Dim iconHandle As IntPtr
        Dim tempIcon As Bitmap
        Try
            Dim largeIcon As Integer = 0
            Dim smallIcon As Integer = 0
            ' Asks for one icon; a zero count returns Nothing before either handle is used.
            If ExtractIconEx(location, index, largeIcon, smallIcon, 1) > 0 Then

            Else
                Return Nothing
            End If
            ' True picks the large handle and false the small one, but both non-zero handles are
            ' destroyed once FromHicon has built the bitmap.
            If returnOriginalSizeIfAvailable Then
                iconHandle = New IntPtr(largeIcon)
            Else
                iconHandle = New IntPtr(smallIcon)
            End If
            tempIcon = Bitmap.FromHicon(iconHandle)
            If largeIcon <> 0 Then DestroyIcon(largeIcon)
            If smallIcon <> 0 Then DestroyIcon(smallIcon)
            Return tempIcon
        Catch ex As Exception
        End Try
        Return Nothing
    End Function

    Public Function ConvertToIcon(ByVal image As Image) As Icon
        ' Drawing the image into a new Bitmap lets GetHicon work on any Image type; that Bitmap is
        ' disposed after the handle exists, and the handle stays with the returned Icon.
        Dim bmp As New Bitmap(image)
        Dim resIcon As Icon = Icon.FromHandle(bmp.GetHicon())
        bmp.Dispose()
        Return resIcon
    End Function

    Public Function SplitIconPath(ByVal iconPath As String) As String()
        ' When the first test passes, parts is replaced by the result of Split, so its length
        ' becomes the comma count plus one rather than two.
        Dim parts As String() = New String(1) {}
        If InStr(iconPath, "") > 0 Then
            parts = iconPath.Split(","c)
        Else
            parts(0) = iconPath
            parts(1) = ""
        End If
        If parts(0).StartsWith("") AndAlso parts(0).EndsWith("") Then
            parts(0) = parts(0).Split(""""c)(1)
        End If
        If InStr(parts(0), "") = 0 Then
            parts(0) = Environment.SystemDirectory & "" & parts(0)
        End If
        Return parts
    End Function

    ''' <summary>
    ''' Collects every icon GetShellIcon returns; nothing in the module ever removes one.
    ''' </summary>
    Private LoadedIcons As New List(Of Icon)

    ''' <summary>
    ''' Sequential managed layout of the structure that SHGetFileInfo fills ByRef, so the field
    ''' order has to stay as it is.
    ''' </summary>
    Private Structure ShellFileInfo
        Public IconHandle As IntPtr
        Public IconIndex As Integer
        Public Attributes As Integer   '  out: SFGAO_ flags 
        <MarshalAs(UnmanagedType.LPStr)> Public DisplayName As String
        <MarshalAs(UnmanagedType.LPStr)> Public TypeName As String


        Public Sub New(ByVal value As Boolean)
            IconHandle = IntPtr.Zero
            IconIndex = 0
            Attributes = 0
            DisplayName = Nothing
            TypeName = Nothing
        End Sub
    End Structure

    ''' <summary>
    ''' GetShellIcon adds these values to its flags; they equal the LargeIcon and SmallIcon bits of
    ''' FileInfoFlags.
    ''' </summary>
    Public Enum IconSize As Integer
        Large = &H0 ' 32x32 
        Small = &H1 ' 16x16 
    End Enum

    ''' <summary>
    ''' Passed as uFlags to SHGetFileInfo; GetShellIcon combines only Icon and UseFileAttributes
    ''' with the size bit.
    ''' </summary>
    <Flags()> _
    Private Enum FileInfoFlags As Integer
        DisplayName = &H200
        Icon = &H100 ' get icon 
        LargeIcon = &H0
        SmallIcon = &H1
        SysIconIndex = &H4000
        TypeName = &H400
        '   Indicates that the function should not attempt to access the file specified by pszPath. 
        UseFileAttributes = &H10
    End Enum
End Module
