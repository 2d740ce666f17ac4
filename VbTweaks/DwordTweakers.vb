Imports Localizator

''' <summary>
''' Toggle that stores 1 for on and 0 for off as a DWORD in the current user's hive, and reads it
''' back through the helper with 0 as the default.
''' </summary>
Public Class CurrentUserToggleTweaker : Implements Interfaces.IBooleanTweaker
    Private ReadOnly Property Name() As String Implements Interfaces.IBooleanTweaker.Name
        Get
            Return SG.Tr("Runas Separate Process", 2288)
        End Get
    End Property

    Private ReadOnly Property Description() As String Implements Interfaces.IBooleanTweaker.Description
        Get
            Return SG.Tr("Allows each Process of needed programs do independently. Like IE, Mirc, Utorrent etc.", 2289)
        End Get
    End Property
    Private Property Value() As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            Return RegistryHelper.GetValue(Microsoft.Win32.Registry.CurrentUser, "", "", 0, True)
        End Get
        Set(ByVal value As Boolean)
            If value Then
                RegistryHelper.SetValue(Microsoft.Win32.Registry.CurrentUser, "", "", 1, Microsoft.Win32.RegistryValueKind.DWord)
            Else
                RegistryHelper.SetValue(Microsoft.Win32.Registry.CurrentUser, "", "", 0, Microsoft.Win32.RegistryValueKind.DWord)
            End If
        End Set
    End Property
End Class
''' <summary>
''' Boolean tweak over a local-machine DWORD, reached through RegistryIntHelper after RootKey is set
''' to the local-machine hive.
''' </summary>
Public Class LocalMachineValueTweaker : Inherits RegistryAccess : Implements Interfaces.IBooleanTweaker
    Private ReadOnly Property Name() As String Implements Interfaces.IBooleanTweaker.Name
        Get
            Return SG.Tr("", 2409)
        End Get
    End Property

    Private ReadOnly Property Description() As String Implements Interfaces.IBooleanTweaker.Description
        Get
            Return SG.Tr("", 2410)
        End Get
    End Property
    ''' <summary>
    ''' Reading converts the DWORD with Convert.ToBoolean, so any nonzero value counts as on, while
    ''' switching on writes 3. Example: a stored 1 reads as on, and applying on again changes it to
    ''' 3. Off always writes 0.
    ''' </summary>
    Private Property Value() As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            RootKey = Microsoft.Win32.Registry.LocalMachine
            Return Convert.ToBoolean(RegistryIntHelper.ReadDword("", ""))
        End Get
        Set(ByVal value As Boolean)
            Dim vals As Integer = 0
            If value Then
                vals = 3
            Else
                vals = 0
            End If
            RootKey = Microsoft.Win32.Registry.LocalMachine
            RegistryIntHelper.WriteDword("", "", vals)
        End Set

    End Property
End Class
''' <summary>
''' Two-state tweak over a local-machine DWORD that uses 4 for on and 2 for off.
''' </summary>
Public Class LocalMachineToggleTweaker : Implements Interfaces.IBooleanTweaker
    Private ReadOnly Property Name() As String Implements Interfaces.IBooleanTweaker.Name
        Get
            Return SG.Tr("Silent Disk Reaction Autorun", 2331)
        End Get
    End Property

    Private ReadOnly Property Description() As String Implements Interfaces.IBooleanTweaker.Description
        Get
            Return SG.Tr("Cut number of System Files read operations system Hot Plug to allow less writings on disks and memory cards. Use 'Safely remove hardware icon' | System tray", 2332)
        End Get
    End Property
    Private Property Value() As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            ' Only 4 reads as on. The value 2 and any other value, including the default 0 passed
            ' to the helper, read as off. So a stored 0 shows as off, and setting off changes it
            ' to 2 rather than leaving 0.
            Dim res As Integer = Convert.ToInt32(RegistryHelper.GetValue(Microsoft.Win32.Registry.LocalMachine, "", "", 0))
            If res = 4 Then
                Return True
            ElseIf res = 2 Then
                Return False
            End If
            Return False
        End Get
        Set(ByVal value As Boolean)
            If value Then
                RegistryHelper.SetValue(Microsoft.Win32.Registry.LocalMachine, "", "", 4, Microsoft.Win32.RegistryValueKind.DWord)
            Else
                RegistryHelper.SetValue(Microsoft.Win32.Registry.LocalMachine, "", "", 2, Microsoft.Win32.RegistryValueKind.DWord)
            End If
        End Set
    End Property
End Class

''' <summary>
''' Follows the same 1-for-on, 0-for-off DWORD pattern as CurrentUserToggleTweaker in the current
''' user's hive, and returns Nothing as its description.
''' </summary>
Public Class CurrentUserDwordTweaker : Implements Interfaces.IBooleanTweaker
    Private ReadOnly Property Name() As String Implements Interfaces.IBooleanTweaker.Name
        Get
            Return SG.Tr("", 2355)
        End Get
    End Property

    Private ReadOnly Property Description() As String Implements Interfaces.IBooleanTweaker.Description
        Get
            Return Nothing
        End Get
    End Property
    Private Property Value() As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            Return RegistryHelper.GetValue(Microsoft.Win32.Registry.CurrentUser, "", "", 0, True)

        End Get
        Set(ByVal value As Boolean)
            If value Then
                RegistryHelper.SetValue(Microsoft.Win32.Registry.CurrentUser, "", "", 1, Microsoft.Win32.RegistryValueKind.DWord)
            Else
                RegistryHelper.SetValue(Microsoft.Win32.Registry.CurrentUser, "", "", 0, Microsoft.Win32.RegistryValueKind.DWord)
            End If

        End Set
    End Property


End Class
