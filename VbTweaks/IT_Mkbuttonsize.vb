' Offers a number chosen within fixed bounds and stores it as the MenuShowDelay string under the
' current user's Control Panel\Desktop key. Value reads and writes the registry directly, while
' MaxVal, MinVal and Step only describe the allowed range to whatever drives the selection.
Imports Interfaces
Imports Microsoft.Win32

Public Class IT_Mkbuttonsize
    Implements IIntervalSelecter

#Region "IIntervalSelecter"
    Private ReadOnly Property Name As String Implements IIntervalSelecter.Name
        Get
            Return Localizator.SG.Tr("Smooth button size", 2327)
        End Get
    End Property

    Private ReadOnly Property Description As String Implements IIntervalSelecter.Description
        Get
            Return Localizator.SG.Tr("Manages smoothness of task bar button sizes.", 2328)
        End Get
    End Property

    Private Property Value As Integer Implements IIntervalSelecter.Value
        Get
            ' The getter yields 5000 when no value is stored; Convert.ToInt32 turns the stored
            ' text back into a number and throws a FormatException if that text is not numeric.
            Return Convert.ToInt32(RegistryHelper.GetValue(Registry.CurrentUser, "Control Panel\Desktop", "MenuShowDelay", 5000))
        End Get
        Set(ByVal value As Integer)
            ' The number is written as RegistryValueKind.String, so 4000 is stored as the text
            ' "4000", which the getter's conversion parses back.
            RegistryHelper.SetValue(Registry.CurrentUser, "Control Panel\Desktop", "MenuShowDelay", value, RegistryValueKind.String)
        End Set
    End Property

    ''' <summary>
    ''' Bounds of 2000 and 20000 with a step of 2000 span nine steps, giving ten positions from 2000
    ''' up to 20000.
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
