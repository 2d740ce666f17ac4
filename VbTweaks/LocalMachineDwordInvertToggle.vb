Imports Interfaces
Imports Microsoft.Win32

Public Class LocalMachineDwordInvertToggle
    Implements IBooleanTweaker

    Private ReadOnly Property Name() As String Implements IBooleanTweaker.Name
        Get
            Return Localizator.SG.Tr("Чувствительность системы", 2364)
        End Get
    End Property

    Private ReadOnly Property Description() As String Implements IBooleanTweaker.Description
        Get
            Return Nothing
        End Get
    End Property

    Private Property Value() As Boolean Implements IBooleanTweaker.Value
        Get
            ' Reads SystemResponsiveness under Memory Management in the local-machine hive; unlike
            ' LocalMachineDwordTweak, it passes False as the last argument to
            ' RegistryHelper.GetValue.
            Return RegistryHelper.GetValue(Registry.LocalMachine, "System\CurrentControlSet\Control\Session Manager\Memory Management", "SystemResponsiveness", 0, False)
        End Get
        Set(ByVal Value As Boolean)
            ' Inverted mapping: on stores DWORD 0 and off stores 1. Both branches write, so the
            ' value exists after any set.
            If Value Then
                RegistryHelper.SetValue(Registry.LocalMachine, "System\CurrentControlSet\Control\Session Manager\Memory Management", "SystemResponsiveness", 0, RegistryValueKind.DWord)
            Else
                RegistryHelper.SetValue(Registry.LocalMachine, "System\CurrentControlSet\Control\Session Manager\Memory Management", "SystemResponsiveness", 1, RegistryValueKind.DWord)
            End If
        End Set
    End Property
End Class
