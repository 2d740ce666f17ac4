''' <summary>
''' Switches ConsentPromptBehaviorAdmin under the local-machine System policies key between two
''' DWORD settings: on writes 4 and off writes 2. Reading maps 4 to true and every other result,
''' including 2 and 0, to false. Name and Description pass their constant text through the localizer
''' twice with index 2333.
''' </summary>
<Interfaces.VistaOnly()> Public Class MachineFlagTweak
    Implements Interfaces.IBooleanTweaker
    Private Const kUAC As String = "Software\Microsoft\Windows\CurrentVersion\Policies\System"
    Private Const kValue As String = "ConsentPromptBehaviorAdmin"
    Private Const _Name As String = "ConsentPromptBehaviorAdmin"
    Private Const _Description As String = "UAC asks for consent without the secure desktop"

    Private Property Value() As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            ' Convert.ToInt32 turns whatever object RegistryHelper returns into an Integer before
            ' the two comparisons.
            Dim mode As Integer = Convert.ToInt32(RegistryHelper.GetValue(Microsoft.Win32.Registry.LocalMachine, kUAC, kValue, 0))

            If mode = 4 Then
                Return (True)
            ElseIf mode = 2 Then
                Return (False)
            End If
            Return (False)
        End Get
        Set(ByVal value As Boolean)
            If value Then
                RegistryHelper.SetValue(Microsoft.Win32.Registry.LocalMachine, kUAC, kValue, 4, Microsoft.Win32.RegistryValueKind.DWord)
            Else
                RegistryHelper.SetValue(Microsoft.Win32.Registry.LocalMachine, kUAC, kValue, 2, Microsoft.Win32.RegistryValueKind.DWord)
            End If
        End Set
    End Property

    Private ReadOnly Property Description() As String Implements Interfaces.IBooleanTweaker.Description
        Get
            Return (Localizator.SG.Tr(Localizator.SG.Tr(_Description, 2333), 2333))
        End Get
    End Property

    Private ReadOnly Property Name() As String Implements Interfaces.IBooleanTweaker.Name
        Get
            Return (Localizator.SG.Tr(Localizator.SG.Tr(_Name, 2333), 2333))
        End Get
    End Property

End Class
