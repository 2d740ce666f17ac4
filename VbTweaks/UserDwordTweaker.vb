Imports Utils

''' <summary>
''' Maps a switch onto one current-user DWORD through RegistryHelper, with key and value names from
''' Module1.DecodeString. Description is Nothing.
''' </summary>
Public Class UserDwordTweaker
    Implements Interfaces.IBooleanTweaker

#Region "Интерфейсные функции"

    Private ReadOnly Property Name() As String Implements Interfaces.IBooleanTweaker.Name
        Get
            Return Localizator.SG.Tr(Module1.DecodeString("", 17), 2357) '"Отключить рекомендуемые обновления"
        End Get
    End Property

    Private ReadOnly Property Description() As String Implements Interfaces.IBooleanTweaker.Description
        Get
            Return Nothing
        End Get
    End Property

    Private Property Value() As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            ' Sense True: the switch is on when the value reads as nonzero, and off when it is
            ' missing or zero.
            Return RegistryHelper.GetValue(Microsoft.Win32.Registry.CurrentUser, Module1.DecodeString("", 12), Module1.DecodeString("", 12), 0, True)
        End Get
        Set(ByVal value As Boolean)
            ' Writes 1 or 0 as a DWORD; SetValue opens the key with CreateSubKey, so a missing key
            ' is created.
            If value Then
                RegistryHelper.SetValue(Microsoft.Win32.Registry.CurrentUser, Module1.DecodeString("", 19), Module1.DecodeString("", 19), 1, Microsoft.Win32.RegistryValueKind.DWord)
            Else
                RegistryHelper.SetValue(Microsoft.Win32.Registry.CurrentUser, Module1.DecodeString("", 19), Module1.DecodeString("", 19), 0, Microsoft.Win32.RegistryValueKind.DWord)
            End If
        End Set
    End Property

#End Region

End Class
