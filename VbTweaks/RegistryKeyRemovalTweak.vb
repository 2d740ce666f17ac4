''' <summary>
''' Resets the current user's Explorer\Advanced settings as a one-shot action presented as a switch.
''' Reading Value gives False, and assigning it either value deletes the whole key through
''' RegistryHelper.DeleteKey(path). That method splits the path at its first backslash and opens the
''' hive named before it. Name goes through Localizator.SG.Tr with id 2323, while Description stays
''' untranslated.
''' </summary>
Public Class RegistryKeyRemovalTweak
    Implements Interfaces.IBooleanTweaker
    Private Const kAdvanced As String = "HKEY_CURRENT_USER\Software\Microsoft\Windows\CurrentVersion\Explorer\Advanced"
    Private Const kName As String = "Reset Explorer advanced settings"
    Private Const kDescription As String = "Deletes the Explorer\Advanced key of the current user"

    Private ReadOnly Property Name() As String Implements Interfaces.IBooleanTweaker.Name
        Get
            Return (Localizator.SG.Tr(kName, 2323))
        End Get
    End Property

    Private ReadOnly Property Description() As String Implements Interfaces.IBooleanTweaker.Description
        Get
            Return (kDescription)
        End Get
    End Property

    Private Property Value() As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            Return False
        End Get
        Set(ByVal value As Boolean)
            If value Then
                RegistryHelper.DeleteKey(kAdvanced)
            Else
                RegistryHelper.DeleteKey(kAdvanced)
            End If
        End Set
    End Property

End Class
