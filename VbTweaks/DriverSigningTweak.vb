''' <summary>
''' Presents the BehaviorOnFailedVerify value under the current user's Driver Signing policy key as
''' a Boolean tweak. Both accessors first set RootKey to the current-user hive and then call
''' RegistryFlagHelper with the same key path and value name. The getter asks whether that value
''' name is present, and the setter passes the requested state to ToggleFlag.
''' </summary>
Public Class DriverSigningTweak
    Inherits RegistryAccess
    Implements Interfaces.IBooleanTweaker
    Private Const kDriverSigningHomeKey As String = "Software\Policies\Microsoft\Windows NT\Driver Signing"
    Private Const kBehaviorOnFailedVerify As String = "BehaviorOnFailedVerify"
    ''' <summary>
    ''' The display name's translation key is the value name itself, looked up as string 2576.
    ''' </summary>
    Private Const _Name As String = "BehaviorOnFailedVerify"

    Private ReadOnly Property Description() As String Implements Interfaces.IBooleanTweaker.Description
        Get
            Return Nothing
        End Get
    End Property

    Private ReadOnly Property Name() As String Implements Interfaces.IBooleanTweaker.Name
        Get
            Return (Localizator.SG.Tr(_Name, 2576))
        End Get
    End Property

    Private Property Value() As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            RootKey = Microsoft.Win32.Registry.CurrentUser
            Return RegistryFlagHelper.ContainsValueName(True, kDriverSigningHomeKey, kBehaviorOnFailedVerify)
        End Get
        Set(ByVal value As Boolean)
            RootKey = Microsoft.Win32.Registry.CurrentUser
            RegistryFlagHelper.ToggleFlag(True, kDriverSigningHomeKey, kBehaviorOnFailedVerify, value)
        End Set
    End Property

End Class
