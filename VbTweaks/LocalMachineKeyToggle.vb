Imports Interfaces
Imports Microsoft.Win32

Public Class LocalMachineKeyToggle
    Inherits RegistryAccess
    Implements IBooleanTweaker

    Private ReadOnly Property Name() As String Implements IBooleanTweaker.Name
        Get
            Return Localizator.SG.Tr("Восстановление диалога выбора файла", 2405)
        End Get
    End Property

    Private ReadOnly Property Description() As String Implements IBooleanTweaker.Description
        Get
            Return Localizator.SG.Tr("", 2406)
        End Get
    End Property

    Private Property Value() As Boolean Implements IBooleanTweaker.Value
        Get
            ' RootKey is a Shared field of RegistryAccess, so it is pointed at HKEY_LOCAL_MACHINE
            ' right before each helper call in case another tweak changed it. The getter is true
            ' only when the CLSID-named value holds that exact text, ignoring case.
            RootKey = Registry.LocalMachine
            Return RegistryStringMatcher.MatchesStringValue("Software\Microsoft\Windows\CurrentVersion\Explorer\ComDlg32\CLSID", "{CABFCA27-D649-4FD7-845E-B0DF320A99C7}", "Common Places ItemsDisplayed=*3")
        End Get
        Set(ByVal value As Boolean)
            RootKey = Registry.LocalMachine
            ' True writes the text as REG_SZ, while false deletes the value and leaves the
            ' ComDlg32\CLSID key in place.
            RegistryStringMatcher.WriteStringValue("Software\Microsoft\Windows\CurrentVersion\Explorer\ComDlg32\CLSID", "{CABFCA27-D649-4FD7-845E-B0DF320A99C7}", "Common Places ItemsDisplayed=*3", value)
        End Set
    End Property
End Class
