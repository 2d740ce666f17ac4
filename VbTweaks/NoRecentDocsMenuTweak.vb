Imports Microsoft.Win32
Public Class NoRecentDocsMenuTweak
    Implements Interfaces.IBooleanTweaker

    Private ReadOnly Property Name As String Implements Interfaces.IBooleanTweaker.Name
        Get
            ' Uses the Tr overload that takes an extra Object array, here empty, with index 2362.
            Return Localizator.SG.Tr("NotShowRecentlyOpDocsInStartMenu", 2362, New Object() {})
        End Get
    End Property

    Private ReadOnly Property Description As String Implements Interfaces.IBooleanTweaker.Description
        Get
            Return Nothing
        End Get
    End Property
    Private Property Value As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            ' Reads NoRecentDocsMenu from the current user's Policies\Explorer key through
            ' RegistryHelper.GetValue with 0 and True.
            Return RegistryHelper.GetValue(Registry.CurrentUser, "Software\Microsoft\Windows\CurrentVersion\Policies\Explorer", "NoRecentDocsMenu", 0, True)
        End Get
        Set(value As Boolean)
            ' Both branches write, so after any set the DWORD exists: 1 when on, 0 when off. The
            ' Else branch continues on the next line after the underscore.
            If value Then RegistryHelper.SetValue(Registry.CurrentUser, "Software\Microsoft\Windows\CurrentVersion\Policies\Explorer", "NoRecentDocsMenu", 1, RegistryValueKind.DWord) Else _
            RegistryHelper.SetValue(Registry.CurrentUser, "Software\Microsoft\Windows\CurrentVersion\Policies\Explorer", "NoRecentDocsMenu", 0, RegistryValueKind.DWord)
        End Set
    End Property
End Class
