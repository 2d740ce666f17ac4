''' <summary>
''' Maps a switch onto the ShowSuperHidden value under the current user's Explorer\Advanced key,
''' using the RegistryFlagHelper reader and writer rather than RegistryHelper. Each accessor points
''' the inherited RootKey at the current-user hive before the call. Unlike the neighbouring tweaks,
''' Name returns the raw constant without passing it through Localizator.
''' </summary>
Public Class ShowSuperHiddenTweak
    Inherits RegistryAccess
    Implements Interfaces.IBooleanTweaker
    Private Const kAdvancedHomeKey As String = "Software\Microsoft\Windows\CurrentVersion\Explorer\Advanced"
    Private Const kValue As String = "ShowSuperHidden"
    Private Const _Name As String = "ShowSuperHidden"

    Private ReadOnly Property Name() As String Implements Interfaces.IBooleanTweaker.Name
        Get
            Return (_Name)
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
            Return (RegistryFlagHelper.ReadFlag(kAdvancedHomeKey, kValue))
        End Get
        Set(ByVal value As Boolean)
            RootKey = Microsoft.Win32.Registry.CurrentUser
            RegistryFlagHelper.WriteFlag(kAdvancedHomeKey, kValue, value)
        End Set
    End Property

End Class
