' Ties a Boolean to the DisableThumbnails DWORD under the current user's Explorer\Advanced key;
' reading returns the stored flag and writing stores 1 or 0. The name comes from the localizer,
' and there is no description.
Imports Interfaces
Imports Microsoft.Win32

Public Class IT_Thumbnails
    Implements IBooleanTweaker

#Region "IBooleanTweaker"
    Private ReadOnly Property Name As String Implements IBooleanTweaker.Name
        Get
            Return Localizator.SG.Tr("EMF Media thumbnails", 2365)
        End Get
    End Property

    Private ReadOnly Property Description As String Implements IBooleanTweaker.Description
        Get
            Return Nothing
        End Get
    End Property

    Private Property Value As Boolean Implements IBooleanTweaker.Value
        Get
            ' The Boolean follows DisableThumbnails directly, so True corresponds to the 1 the
            ' setter writes, and the fallback 0 matches its off value.
            Return RegistryHelper.GetValue(Registry.CurrentUser, "Software\Microsoft\Windows\CurrentVersion\Explorer\Advanced", "DisableThumbnails", 0, True)
        End Get
        Set(ByVal value As Boolean)
            ' Both branches write a DWORD, so switching off leaves DisableThumbnails present with
            ' 0.
            If value Then
                RegistryHelper.SetValue(Registry.CurrentUser, "Software\Microsoft\Windows\CurrentVersion\Explorer\Advanced", "DisableThumbnails", 1, RegistryValueKind.DWord)
            Else
                RegistryHelper.SetValue(Registry.CurrentUser, "Software\Microsoft\Windows\CurrentVersion\Explorer\Advanced", "DisableThumbnails", 0, RegistryValueKind.DWord)
            End If
        End Set
    End Property
#End Region
End Class
