''' <summary>
''' Boolean tweak kept in the current-user hive through RegistryFlagHelper. Value points the
''' inherited Shared RootKey at HKEY_CURRENT_USER before every read or write, because every
''' RegistryAccess subclass shares that field. The flag reads as on only for a stored 1, and turning
''' it off deletes the value.
''' </summary>
Public Class FileExtensionsTweak
    Inherits RegistryAccess
    Implements Interfaces.IBooleanTweaker
    Private Const kName As String = "HideFileExt"

    Private ReadOnly Property Name() As String Implements Interfaces.IBooleanTweaker.Name
        Get
            Return (Localizator.SG.Tr(kName, 2266))
        End Get
    End Property

    Private ReadOnly Property Description() As String Implements Interfaces.IBooleanTweaker.Description
        Get
            Return Nothing
        End Get
    End Property

    Private Property Value() As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            RootKey = Microsoft.Win32.Registry.CurrentUser
            Return (RegistryFlagHelper.ReadFlag("", ""))
        End Get
        Set(ByVal value As Boolean)
            RootKey = Microsoft.Win32.Registry.CurrentUser
            RegistryFlagHelper.WriteFlag("", "", value)
        End Set
    End Property

End Class
