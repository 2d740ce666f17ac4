Imports Microsoft.Win32

''' <summary>
''' Reads, writes and deletes registry values and keys for the tweaks.
''' </summary>
Public Class RegistryHelper

    Public Shared Function GetValue(ByVal root As RegistryKey, ByVal key As String, ByVal name As String, ByVal defaultValue As Object) As Object
        Using subKey As RegistryKey = root.OpenSubKey(key)
            If subKey Is Nothing Then Return defaultValue
            Return subKey.GetValue(name, defaultValue)
        End Using
    End Function

    ''' <summary>True when (value &lt;&gt; 0) = sense: binary data is 0 when all its bytes are, a text that is no number is not 0.</summary>
    Public Shared Function GetValue(ByVal root As RegistryKey, ByVal key As String, ByVal name As String, ByVal defaultValue As Object, ByVal sense As Boolean) As Boolean
        Dim value As Object = GetValue(root, key, name, defaultValue)
        Dim number As Double
        If TypeOf value Is Byte() Then Return Array.Exists(DirectCast(value, Byte()), Function(b) b <> 0) = sense
        If Double.TryParse(Convert.ToString(value), number) Then Return (number <> 0) = sense
        Return sense
    End Function

    Public Shared Sub SetValue(ByVal root As RegistryKey, ByVal key As String, ByVal name As String, ByVal value As Object, ByVal kind As RegistryValueKind)
        ' Text kinds take the value's text, as .NET does; Mono's registry would refuse a number here.
        If kind = RegistryValueKind.String OrElse kind = RegistryValueKind.ExpandString Then value = Convert.ToString(value)
        Using subKey As RegistryKey = root.CreateSubKey(key)
            subKey.SetValue(name, value, kind)
        End Using
    End Sub

    Public Shared Sub DeleteValue(ByVal root As RegistryKey, ByVal key As String, ByVal name As String)
        Using subKey As RegistryKey = root.OpenSubKey(key, True)
            If subKey IsNot Nothing Then subKey.DeleteValue(name, False)
        End Using
    End Sub

    Public Shared Sub DeleteKey(ByVal root As RegistryKey, ByVal key As String)
        root.DeleteSubKeyTree(key, False)
    End Sub

    ''' <summary>Deletes a key given by its full path, such as HKEY_CURRENT_USER\Software\...</summary>
    Public Shared Sub DeleteKey(ByVal path As String)
        Dim separator As Integer = path.IndexOf("\"c)
        Dim root As RegistryKey = RegistryKey.OpenBaseKey(RootOf(path.Substring(0, separator)), RegistryView.Default)
        DeleteKey(root, path.Substring(separator + 1))
    End Sub

    Private Shared Function RootOf(ByVal hive As String) As RegistryHive
        Select Case hive.ToUpperInvariant()
            Case "HKEY_LOCAL_MACHINE", "HKLM" : Return RegistryHive.LocalMachine
            Case "HKEY_CLASSES_ROOT", "HKCR" : Return RegistryHive.ClassesRoot
            Case "HKEY_USERS", "HKU" : Return RegistryHive.Users
            Case Else : Return RegistryHive.CurrentUser
        End Select
    End Function
End Class
