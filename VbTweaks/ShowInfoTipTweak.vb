''' <summary>
''' Maps a switch onto the ShowInfoTip DWORD under the current user's Explorer\Advanced key through
''' RegistryHelper. The getter reads a missing or zero value as off, and the setter writes 1 or 0,
''' creating the key if needed. Name is translated with id 2368, and Description is Nothing.
''' </summary>
Public Class ShowInfoTipTweak
    Implements Interfaces.IBooleanTweaker
    Private Const kHomeKey As String = "Software\Microsoft\Windows\CurrentVersion\Explorer\Advanced"
    Private Const kValue As String = "ShowInfoTip"
    Private Const _Name As String = "ShowInfoTip"


    Private Property Value() As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            ' Text that is not a number counts as on, since GetValue then returns its sense, True.
            Return (RegistryHelper.GetValue(Microsoft.Win32.Registry.CurrentUser, kHomeKey, kValue, 0, True))
        End Get
        Set(ByVal value As Boolean)
            If value Then
                RegistryHelper.SetValue(Microsoft.Win32.Registry.CurrentUser, kHomeKey, kValue, 1, Microsoft.Win32.RegistryValueKind.DWord)
            Else
                RegistryHelper.SetValue(Microsoft.Win32.Registry.CurrentUser, kHomeKey, kValue, 0, Microsoft.Win32.RegistryValueKind.DWord)
            End If
        End Set
    End Property

    Private ReadOnly Property Description() As String Implements Interfaces.IBooleanTweaker.Description
        Get
            Return Nothing
        End Get
    End Property

    Private ReadOnly Property Name() As String Implements Interfaces.IBooleanTweaker.Name
        Get
            Return (Localizator.SG.Tr(_Name, 2368))
        End Get
    End Property
End Class
