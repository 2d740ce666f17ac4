' Toggles the "No Fusion" value under SOFTWARE\Microsoft\Windows\DWM in HKEY_LOCAL_MACHINE. The
' getter reads the value as on only when its text form is "1". The setter writes DWORD 1 for on
' and DWORD 3 for off.
Imports Interfaces
Imports Microsoft.Win32

Public Class LocalMachineDwordToggle
    Implements IBooleanTweaker

    Private ReadOnly Property Name() As String Implements IBooleanTweaker.Name
        Get
            Return Localizator.SG.Tr("DWM синтез", 2281)
        End Get
    End Property

    Private ReadOnly Property Description() As String Implements IBooleanTweaker.Description
        Get
            Return Localizator.SG.Tr("Блокирование запуска интерфейса диспетчера окон", 2282)
        End Get
    End Property

    Private Property Value() As Boolean Implements IBooleanTweaker.Value
        Get
            ' Convert.ToString turns DWORD 1 into "1". Every other result, including 3 or the
            ' Nothing fallback, reads as False.
            Return Convert.ToString(RegistryHelper.GetValue(Registry.LocalMachine, "SOFTWARE\Microsoft\Windows\DWM", "No Fusion", Nothing)) = "1"
        End Get
        Set(value As Boolean)
            If value Then
                RegistryHelper.SetValue(Registry.LocalMachine, "SOFTWARE\Microsoft\Windows\DWM", "No Fusion", 1, RegistryValueKind.DWord)
            Else
                ' Off is stored as 3, not 0 and not a deletion, and the getter still reads it as
                ' False.
                RegistryHelper.SetValue(Registry.LocalMachine, "SOFTWARE\Microsoft\Windows\DWM", "No Fusion", 3, RegistryValueKind.DWord)
            End If
        End Set
    End Property
End Class
