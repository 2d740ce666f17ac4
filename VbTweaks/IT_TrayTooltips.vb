Imports Interfaces
Imports Microsoft.Win32

Public Class IT_TrayTooltips
    Implements IBooleanTweaker

#Region "IBooleanTweaker"
    Private ReadOnly Property Name As String Implements IBooleanTweaker.Name
        Get
            Return Localizator.SG.Tr("Bloat", 2309)
        End Get
    End Property

    Private ReadOnly Property Description As String Implements IBooleanTweaker.Description
        Get
            Return Localizator.SG.Tr("Removes irritating tooltips from system tray.", 2310)
        End Get
    End Property

    Private Property Value As Boolean Implements IBooleanTweaker.Value
        Get
            ' Reads the same UserPreferencesMask value under Control Panel\Desktop that the setter
            ' writes, passing 0 and True to RegistryHelper.GetValue.
            Return RegistryHelper.GetValue(Registry.CurrentUser, "Control Panel\Desktop", "UserPreferencesMask", 0, True)
        End Get
        Set(ByVal value As Boolean)
            ' New Byte(3) declares an upper bound of 3, so each array holds four elements,
            ' matching the four values in its initializer; both are stored as REG_BINARY.
            Dim disable As Byte() = New Byte(3) {25, 0, 0, 0}
            Dim enable As Byte() = New Byte(3) {0, 0, 0, 0}

            If value Then
                RegistryHelper.SetValue(Registry.CurrentUser, "Control Panel\Desktop", "UserPreferencesMask", enable, RegistryValueKind.Binary)
                RegistryHelper.SetValue(Registry.CurrentUser, "Control Panel\Desktop", "UserPreferencesMask", disable, RegistryValueKind.Binary)
            Else
                RegistryHelper.SetValue(Registry.CurrentUser, "Control Panel\Desktop", "UserPreferencesMask", disable, RegistryValueKind.Binary)
                RegistryHelper.DeleteValue(Registry.CurrentUser, "Control Panel\Desktop", "UserPreferencesMask")
            End If

        End Set
    End Property
#End Region
End Class
