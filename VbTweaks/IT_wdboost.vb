' Adjusts WdBoostStatus under EarlyBoot in LocalMachine as a number within fixed bounds and stores
' it as text. It inherits RegistryAccess and goes through that class's shared RootKey and
' RegistryStringValue helpers, so the root has to be set before each read or write. MaxVal, MinVal
' and Step only describe the range.
Imports Interfaces
Imports Microsoft.Win32

Public Class IT_wdboost
    Inherits RegistryAccess
    Implements Interfaces.IIntervalSelecter

#Region "IIntervalSelecter"
    Private ReadOnly Property Name As String Implements IIntervalSelecter.Name
        Get
            Return Localizator.SG.Tr("Watchdog", 2399)
        End Get
    End Property

    Private ReadOnly Property Description As String Implements IIntervalSelecter.Description
        Get
            Return Nothing
        End Get
    End Property

    Private Property Value As Integer Implements IIntervalSelecter.Value
        Get
            ' RootKey is shared state reached through the class name, so it is set to LocalMachine
            ' again on every access in case other code has pointed it at another root.
            RegistryAccess.RootKey = Microsoft.Win32.Registry.LocalMachine
            ' The stored string is parsed with Convert.ToInt32, so text such as "6000" reads back
            ' as 6000.
            Return Convert.ToInt32(RegistryAccess.RegistryStringValue.ReadString("EarlyBoot", "WdBoostStatus"))
        End Get
        Set(ByVal value As Integer)
            RegistryAccess.RootKey = Microsoft.Win32.Registry.LocalMachine
            ' value.ToString writes the number as text, matching the getter, which parses that
            ' text back.
            RegistryAccess.RegistryStringValue.WriteString("EarlyBoot", "WdBoostStatus", value.ToString)
        End Set
    End Property

    ''' <summary>
    ''' With bounds of 2000 and 20000 and a step of 2000, the selector spans nine steps, giving ten
    ''' positions.
    ''' </summary>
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
            Return 2000
        End Get
    End Property
#End Region
End Class
