' Maps a LocalMachine DWORD onto a Boolean, treating 4 as on and 2 as off. The getter and setter
' use the same key and value name, so each write is what the next read sees.
Imports Interfaces
Imports Microsoft.Win32

Public Class IT_ServiceStart
    Implements IBooleanTweaker

#Region "IBooleanTweaker"
    Private ReadOnly Property Name As String Implements IBooleanTweaker.Name
        Get
            Return Localizator.SG.Tr("", 2340)
        End Get
    End Property

    Private ReadOnly Property Description As String Implements IBooleanTweaker.Description
        Get
            Return Localizator.SG.Tr("", 2341)
        End Get
    End Property

    Private Property Value As Boolean Implements IBooleanTweaker.Value
        Get
            Dim startValue As Integer = Convert.ToInt32(RegistryHelper.GetValue(Registry.LocalMachine, "", "", 0))
            ' Only 4 reads as True; 2 and every other number, including the 0 fallback, read as
            ' False, so a stored 3 shows as off and writing False replaces it with 2.
            If startValue = 4 Then
                Return True
            ElseIf startValue = 2 Then
                Return False
            End If
            Return False
        End Get
        Set(ByVal value As Boolean)
            ' Each branch writes one of the two numbers the getter tells apart, so True or False
            ' reads back unchanged after a write.
            If value Then
                RegistryHelper.SetValue(Registry.LocalMachine, "", "", 4, RegistryValueKind.DWord)
            Else
                RegistryHelper.SetValue(Registry.LocalMachine, "", "", 2, RegistryValueKind.DWord)
            End If
        End Set
    End Property
#End Region
End Class
