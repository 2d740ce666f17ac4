Imports Interfaces
Imports Microsoft.Win32

''' <summary>
''' Boolean tweak for the Hidden value under Explorer\Advanced in the current user's hive, read and
''' written through RegistryFlagHelper.
''' </summary>
Public Class CurrentUserRegistryToggle
    Inherits RegistryAccess
    Implements IBooleanTweaker

    Private ReadOnly Property Name() As String Implements IBooleanTweaker.Name
        Get
            Return Localizator.SG.Tr("Скрытые файлы", 2055)
        End Get
    End Property

    Private ReadOnly Property Description() As String Implements IBooleanTweaker.Description
        Get
            Return Nothing
        End Get
    End Property

    Private Property Value() As Boolean Implements IBooleanTweaker.Value
        Get
            ' Both accessors set RootKey to the current-user hive before calling the helper and
            ' use the same key path and value name. Each access therefore starts from the same
            ' hive, whatever RootKey held before.
            RootKey = Registry.CurrentUser
            Return RegistryFlagHelper.ReadFlag("Software\Microsoft\Windows\CurrentVersion\Explorer\Advanced", "Hidden")
        End Get
        Set(ByVal Value As Boolean)
            RootKey = Registry.CurrentUser
            RegistryFlagHelper.WriteFlag("Software\Microsoft\Windows\CurrentVersion\Explorer\Advanced", "Hidden", Value)
        End Set
    End Property
End Class
