' Switches the Folder key in HKEY_CLASSES_ROOT between holding the string ".zip\CompressedFolder"
' and having that value removed. It reports on only when that exact string is present.
Imports Interfaces
Imports Microsoft.Win32

Public Class IT_ZipFolder
    Implements IBooleanTweaker

#Region "IBooleanTweaker"
    Private ReadOnly Property Name As String Implements IBooleanTweaker.Name
        Get
            Return Localizator.SG.Tr("Folders as zip-archives", 2294)
        End Get
    End Property

    Private ReadOnly Property Description As String Implements IBooleanTweaker.Description
        Get
            Return Localizator.SG.Tr("Makes {0} folders act like ZIP-archives", 2295)
        End Get
    End Property

    Private Property Value As Boolean Implements IBooleanTweaker.Value
        Get
            ' Only the exact text matches; the 0 fallback becomes "0" through Convert.ToString and
            ' so reads as False.
            Return ".zip\CompressedFolder" = Convert.ToString(RegistryHelper.GetValue(Registry.ClassesRoot, "Folder", "", 0))
        End Get
        Set(ByVal value As Boolean)
            ' Off deletes the value instead of writing a blank, so absence is the off state, and
            ' the getter's fallback covers it.
            If value Then
                RegistryHelper.SetValue(Registry.ClassesRoot, "Folder", "", ".zip\CompressedFolder", RegistryValueKind.String)
            Else
                RegistryHelper.DeleteValue(Registry.ClassesRoot, "Folder", "")
            End If
        End Set
    End Property
#End Region
End Class
