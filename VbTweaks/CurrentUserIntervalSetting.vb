' Presents the current user's MenuShowDelay registry value, under Control Panel\Desktop, as an
' interval setting. Value parses the stored string as an integer and writes the new number back as
' a String-kind value. The fixed bounds and step describe the allowed range.
Imports Interfaces
Imports Microsoft.Win32

Public Class CurrentUserIntervalSetting
    Implements IIntervalSelecter

    Private ReadOnly Property Name() As String Implements IIntervalSelecter.Name
        Get
            Return Localizator.SG.Tr("Задержка контекстного меню", 2326)
        End Get
    End Property

    Private ReadOnly Property Description As String Implements IIntervalSelecter.Description
        Get
            Return Nothing
        End Get
    End Property

    Private Property Value() As Integer Implements IIntervalSelecter.Value
        Get
            ' The stored data is text, so Convert.ToInt32 parses it, and 400 goes to
            ' RegistryHelper.GetValue as the fallback. Text that is not numeric makes
            ' Convert.ToInt32 throw a FormatException.
            Return Convert.ToInt32(RegistryHelper.GetValue(Registry.CurrentUser, "Control Panel\Desktop", "MenuShowDelay", 400))
        End Get
        Set(ByVal Value As Integer)
            ' RegistryValueKind.String keeps the data in the same text form that the getter
            ' parses.
            RegistryHelper.SetValue(Registry.CurrentUser, "Control Panel\Desktop", "MenuShowDelay", Value, RegistryValueKind.String)
        End Set
    End Property

    Private ReadOnly Property MaxVal As Integer Implements IIntervalSelecter.MaxVal
        Get
            Return 1000
        End Get
    End Property

    Private ReadOnly Property MinVal As Integer Implements IIntervalSelecter.MinVal
        Get
            Return 0
        End Get
    End Property

    Private ReadOnly Property [Step] As Integer Implements IIntervalSelecter.Step
        Get
            ' With bounds 0 and 1000 and a step of 100, there are 11 positions: 0, 100, and so on
            ' up to 1000. The fallback of 400 falls on one of them.
            Return 100
        End Get
    End Property
End Class
