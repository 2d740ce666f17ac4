' Presents the DisableXPSwitch DWORD under the current user's Explorer\Advanced key as a Boolean
' tweak: the getter reads the stored number and the setter writes 1 or 0. Name and description are
' both localized strings.
Imports Interfaces
Imports Microsoft.Win32

Public Class IT_Alttab
    Implements IBooleanTweaker

#Region "IBooleanTweaker"
    Private ReadOnly Property Name As String Implements IBooleanTweaker.Name
        Get
            Return Localizator.SG.Tr("Modern task switcher", 2319)
        End Get
    End Property

    Private ReadOnly Property Description As String Implements IBooleanTweaker.Description
        Get
            Return Localizator.SG.Tr("VISTA alt-tab.", 2320)
        End Get
    End Property

    Private Property Value As Boolean Implements IBooleanTweaker.Value
        Get
            ' The fallback 0 is the same number the setter writes for False.
            Return RegistryHelper.GetValue(Registry.CurrentUser, "Software\Microsoft\Windows\CurrentVersion\Explorer\Advanced", "DisableXPSwitch", 0, True)
        End Get
        Set(ByVal value As Boolean)
            ' The Boolean follows DisableXPSwitch directly, so True stores 1 and False stores 0.
            If value Then
                RegistryHelper.SetValue(Registry.CurrentUser, "Software\Microsoft\Windows\CurrentVersion\Explorer\Advanced", "DisableXPSwitch", 1, RegistryValueKind.DWord)
            Else
                RegistryHelper.SetValue(Registry.CurrentUser, "Software\Microsoft\Windows\CurrentVersion\Explorer\Advanced", "DisableXPSwitch", 0, RegistryValueKind.DWord)
            End If
        End Set
    End Property
#End Region
End Class
