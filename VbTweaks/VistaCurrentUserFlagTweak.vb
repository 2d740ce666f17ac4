' Boolean tweak marked VistaOnly whose Value is read and written through RegistryFlagHelper after
' RootKey is pointed at HKEY_CURRENT_USER. Name is looked up by numeric identifier with an empty
' text key, and Description returns Nothing.
Imports Microsoft.Win32
<Interfaces.VistaOnly()> _
Public Class VistaCurrentUserFlagTweak
    Inherits RegistryAccess
    Implements Interfaces.IBooleanTweaker

    Private ReadOnly Property Name As String Implements Interfaces.IBooleanTweaker.Name
        Get
            Return Localizator.SG.Tr("", 2385, New Object() {})
        End Get
    End Property

    Private ReadOnly Property Description As String Implements Interfaces.IBooleanTweaker.Description
        Get
            Return Nothing
        End Get
    End Property
    Private Property Value As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            RootKey = Registry.CurrentUser
            Return RegistryFlagHelper.ReadFlag("", "")
        End Get
        Set(value As Boolean)
            ' Set mirrors Get by targeting HKEY_CURRENT_USER, so the flag applies per user rather
            ' than machine wide.
            RootKey = Registry.CurrentUser
            RegistryFlagHelper.WriteFlag("", "", value)
        End Set
    End Property
End Class
