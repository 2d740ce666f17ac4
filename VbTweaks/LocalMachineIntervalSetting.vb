' Presents WaitToKillServiceTimeout, under System\CurrentControlSet\Control in HKEY_LOCAL_MACHINE,
' as an interval setting. Value parses the stored text and passes 20000 as the fallback. It writes
' new numbers as String-kind data. The bounds 2000 to 20000 and the step of 2000 define the
' allowed range.
Imports Interfaces
Imports Microsoft.Win32

Public Class LocalMachineIntervalSetting
    Implements IIntervalSelecter

    Private ReadOnly Property Name() As String Implements IIntervalSelecter.Name
        Get
            Return Localizator.SG.Tr("Задержка событий", 2336)
        End Get
    End Property

    Private ReadOnly Property Description As String Implements IIntervalSelecter.Description
        Get
            Return Localizator.SG.Tr("Время ожидания после окончания завершения работы ОС или работы программы при запросе сохранения (мс).", 2337)
        End Get
    End Property

    Private Property Value() As Integer Implements IIntervalSelecter.Value
        Get
            ' The data is text, so Convert.ToInt32 parses it, and a non-numeric string throws a
            ' FormatException. The fallback of 20000 equals MaxVal.
            Return Convert.ToInt32(RegistryHelper.GetValue(Registry.LocalMachine, "System\CurrentControlSet\Control", "WaitToKillServiceTimeout", 20000))
        End Get
        Set(ByVal value As Integer)
            ' The value is written as String kind to match the text form that the getter parses.
            RegistryHelper.SetValue(Registry.LocalMachine, "System\CurrentControlSet\Control", "WaitToKillServiceTimeout", value, RegistryValueKind.String)
        End Set
    End Property

    Private ReadOnly Property MaxVal As Integer Implements IIntervalSelecter.MaxVal
        Get
            Return 20000
        End Get
    End Property

    Private ReadOnly Property MinVal As Integer Implements IIntervalSelecter.MinVal
        Get
            Return 2000
        End Get
    End Property

    Private ReadOnly Property [Step] As Integer Implements IIntervalSelecter.Step
        Get
            ' From 2000 to 20000 in steps of 2000 there are 10 positions. For example, the fourth
            ' position is 8000.
            Return 2000
        End Get
    End Property
End Class
