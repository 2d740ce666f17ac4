''' <summary>
''' Boolean tweak over MenuShowDelay under Control Panel\Desktop in the current-user hive. It points
''' the Shared RootKey at HKEY_CURRENT_USER before using RegistryFlagHelper, reads as on only for a
''' stored 1, writes DWORD 1 when turned on and deletes the value when turned off.
''' </summary>
Public Class MenuShowDelayFlagTweak
    Inherits RegistryAccess
    Implements Interfaces.IBooleanTweaker
    Private Const kDesktop As String = "Control Panel\Desktop"

    Private ReadOnly Property Description() As String Implements Interfaces.IBooleanTweaker.Description
        Get
            Return Nothing
        End Get
    End Property

    Private ReadOnly Property Name() As String Implements Interfaces.IBooleanTweaker.Name
        Get
            Return (Localizator.SG.Tr("MenuShowDelay", 2267))
        End Get
    End Property

    Private Property Value() As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            RootKey = Microsoft.Win32.Registry.CurrentUser
            Return (RegistryFlagHelper.ReadFlag(kDesktop, "MenuShowDelay"))
        End Get
        Set(ByVal value As Boolean)
            RootKey = Microsoft.Win32.Registry.CurrentUser
            RegistryFlagHelper.WriteFlag(kDesktop, "MenuShowDelay", value)
        End Set
    End Property

End Class
