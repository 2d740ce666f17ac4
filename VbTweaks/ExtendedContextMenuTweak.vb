''' <summary>
''' Exposes one on/off setting, the ExtendedContextMenu value under the Explorer key. Reading looks
''' only at the current user's hive, while writing touches both the current-user and the
''' local-machine hives. Name passes the constant's text to the localizer with index 1803, and
''' Description is always Nothing.
''' </summary>
Public Class ExtendedContextMenuTweak
    Implements Interfaces.IBooleanTweaker
    Private Const kExtendedContextMenuHomeKey As String = "Software\Microsoft\Windows\CurrentVersion\Explorer"
    Private Const kExtendedContextMenu As String = "ExtendedContextMenu"
    Private Const kBlankPageUrl As String = "about:blank"
    Private Const _Name As String = "ExtendedContextMenu"

    Private ReadOnly Property Description() As String Implements Interfaces.IBooleanTweaker.Description
        Get
            Return Nothing
        End Get
    End Property

    Private ReadOnly Property Name() As String Implements Interfaces.IBooleanTweaker.Name
        Get
            Return (Localizator.SG.Tr(_Name, 1803))
        End Get
    End Property

    Private Property Value() As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            ' Only the current-user DWORD decides the result, read through RegistryHelper.GetValue
            ' with 0 and True; the local-machine entry the setter writes is never read back here.
            Return (RegistryHelper.GetValue(Microsoft.Win32.Registry.CurrentUser, kExtendedContextMenuHomeKey, kExtendedContextMenu, 0, True))
        End Get
        Set(ByVal value As Boolean)
            ' Turning on stores DWORD 1 for the user and removes the local-machine entry. Turning
            ' off stores 0 for the user and writes the about:blank text as an expandable string
            ' under the local-machine key.
            If (value) Then
                RegistryHelper.SetValue(Microsoft.Win32.Registry.CurrentUser, kExtendedContextMenuHomeKey, kExtendedContextMenu, 1, Microsoft.Win32.RegistryValueKind.DWord)
                RegistryHelper.DeleteValue(Microsoft.Win32.Registry.LocalMachine, kExtendedContextMenuHomeKey, kExtendedContextMenu)
            Else
                RegistryHelper.SetValue(Microsoft.Win32.Registry.CurrentUser, kExtendedContextMenuHomeKey, kExtendedContextMenu, 0, Microsoft.Win32.RegistryValueKind.DWord)
                RegistryHelper.SetValue(Microsoft.Win32.Registry.LocalMachine, kExtendedContextMenuHomeKey, kExtendedContextMenu, kBlankPageUrl, Microsoft.Win32.RegistryValueKind.ExpandString)
            End If
        End Set
    End Property

End Class
