' Provides two shared registry helpers. One checks whether any access rule on a subkey includes
' the Delete right. The other runs Regini.exe to set the owner and grant full control on a subkey
' for the current user.
Imports System.Security
Imports Microsoft.Win32
Imports System.Security.AccessControl
Imports System.Security.Principal

Public Class RegistryCleaner

    Public Shared Function HasDeletePermission(ByVal parentKey As [RegistryKey], ByVal subKeyName As String) As Boolean

        Dim subKey As RegistryKey
        Try
            subKey = parentKey.OpenSubKey(subKeyName, RegistryKeyPermissionCheck.ReadWriteSubTree, RegistryRights.Delete Or RegistryRights.ReadPermissions)
        Catch
            Return False
        End Try

        If subKey Is Nothing Then
            Return False
        End If

        Dim palRegistrySecurity As RegistrySecurity = subKey.GetAccessControl()
        subKey.Close()
        Dim authRules As System.Security.AccessControl.AuthorizationRuleCollection = palRegistrySecurity.GetAccessRules(True, True, GetType(System.Security.Principal.NTAccount))

        ' Explicit and inherited rules are both read, and the first rule whose rights contain
        ' Delete returns True, whatever its identity or access type.
        For Each authRule As RegistryAccessRule In authRules

            If (authRule.RegistryRights And RegistryRights.Delete) = RegistryRights.Delete Then
                Return True
            End If
        Next

        Return False
    End Function

    Public Shared Function RunDeleteCommand(ByVal parentKey As [RegistryKey], ByVal subKeyName As String) As Boolean

        Try

            Dim account As String

            account = Environment.UserDomainName + "\" + Environment.UserName

            ' The path is quoted on the command line, so a name that already contains a double
            ' quote is refused.
            If InStr(parentKey.ToString + subKeyName, """") > 0 Then
                Return False
            End If

            ' Waits up to 1000 ms with a hidden window and does not inspect Regini's outcome, so
            ' True only means the command was launched.
            Shell("Regini.exe" + " " + """" + parentKey.ToString + "\" + subKeyName + """" + " " + ":S:Administrators (OI)(CI) " + """" + account + """" + " " + "/Grant " + """" + account + ":(OI)(CI)" + "F" + """" + " " + "/C", AppWinStyle.Hide, True, 1000)

            Return True

        Catch ex As Exception
            MessageDialog.LogException(ex)
            Return False
        End Try
    End Function

End Class
