Imports Interfaces
Imports Microsoft.Win32

Public Class LocalMachineDwordTweak
    Implements IBooleanTweaker

    Private ReadOnly Property Name() As String Implements IBooleanTweaker.Name
        Get
            Return Localizator.SG.Tr("Устойчивая система", 2285)
        End Get
    End Property

    Private ReadOnly Property Description() As String Implements IBooleanTweaker.Description
        Get
            Return Nothing
        End Get
    End Property

    Private Property Value() As Boolean Implements IBooleanTweaker.Value
        Get
            ' Reads NeverKill under the App Management key of the local-machine hive through
            ' RegistryHelper.GetValue with 0 and True.
            Return RegistryHelper.GetValue(Registry.LocalMachine, "Software\Microsoft\Windows NT\CurrentVersion\App Management", "NeverKill", 0, True)
        End Get
        Set(ByVal Value As Boolean)
            ' Direct mapping: on writes DWORD 1 and off writes DWORD 0 rather than deleting the
            ' value, so NeverKill is present after any set.
            If Value Then
                RegistryHelper.SetValue(Registry.LocalMachine, "Software\Microsoft\Windows NT\CurrentVersion\App Management", "NeverKill", 1, RegistryValueKind.DWord)
            Else
                RegistryHelper.SetValue(Registry.LocalMachine, "Software\Microsoft\Windows NT\CurrentVersion\App Management", "NeverKill", 0, RegistryValueKind.DWord)
            End If
        End Set
    End Property
End Class
