''' <summary>
''' Shows the FullPath value under Explorer\CabinetState as one Boolean tweak kept in step across
''' the current-user and local-machine hives. The getter combines the two hives with And, so the
''' tweak reads as on only when both hives report on. The setter writes the same DWORD, 1 for on and
''' 0 for off, first to the current-user hive and then to the local-machine hive.
''' </summary>
Public Class DualHiveFlagTweak
    Implements Interfaces.IBooleanTweaker
    Private Const kCabinetState As String = "Software\Microsoft\Windows\CurrentVersion\Explorer\CabinetState"

    Private ReadOnly Property Name() As String Implements Interfaces.IBooleanTweaker.Name
        Get
            Return (Localizator.SG.Tr("FullPath", 2280))
        End Get
    End Property

    Private ReadOnly Property Description() As String Implements Interfaces.IBooleanTweaker.Description
        Get
            Return Nothing
        End Get
    End Property

    Private Property Value() As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            ' Example: current user on and local machine off reads as off, and switching the tweak
            ' on then writes 1 to both hives.
            Return (RegistryHelper.GetValue(Microsoft.Win32.Registry.CurrentUser, kCabinetState, "FullPath", 0, True) And _
                                      RegistryHelper.GetValue(Microsoft.Win32.Registry.LocalMachine, kCabinetState, "FullPath", 0, True))
        End Get
        Set(ByVal value As Boolean)
            If (value) Then
                RegistryHelper.SetValue(Microsoft.Win32.Registry.CurrentUser, kCabinetState, "FullPath", 1, Microsoft.Win32.RegistryValueKind.DWord)
                RegistryHelper.SetValue(Microsoft.Win32.Registry.LocalMachine, kCabinetState, "FullPath", 1, Microsoft.Win32.RegistryValueKind.DWord)
            Else
                RegistryHelper.SetValue(Microsoft.Win32.Registry.CurrentUser, kCabinetState, "FullPath", 0, Microsoft.Win32.RegistryValueKind.DWord)
                RegistryHelper.SetValue(Microsoft.Win32.Registry.LocalMachine, kCabinetState, "FullPath", 0, Microsoft.Win32.RegistryValueKind.DWord)
            End If
        End Set
    End Property

End Class
