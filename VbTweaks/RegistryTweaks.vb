''' <summary>
''' Three switches over values in the local-machine hive, reached through the CurrentKey and RootKey
''' members inherited from RegistryAccess. RegistryFlagTweak combines two probes of paired values;
''' switching it on writes 3 where a value reads 0, and switching it off deletes the values.
''' RegistryInverseTweak stores the negation of its switch as a DWORD. RegistryChoiceTweak offers
''' three RegistryChoice items over one DWORD, each on when the stored number equals its own. The
''' display texts come from Localizator.SG.Tr with numeric ids.
''' </summary>
Public Class RegistryFlagTweak
    Inherits RegistryAccess
    Implements Interfaces.IBooleanTweaker

    ''' <summary>
    ''' Reports through two channels. When both read values are nonzero it sets BaseIsEnabled and
    ''' leaves with False; otherwise the return says whether the zero-and-3 pattern matched. If the
    ''' key is missing, CurrentKey is Nothing, the first read throws, and the catch leaves with
    ''' False and the flag unset.
    ''' </summary>
    Private Function IsEnabled() As Boolean
        Dim Value As Boolean
        ' Cleared first so that a failed or non-matching probe never keeps the flag from an
        ' earlier call.
        BaseIsEnabled = False

        Try
            CurrentKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(Module1.DecodeString("", 4))

            If CurrentKey.GetValue(Module1.DecodeString("", 4)) <> 0 And CurrentKey.GetValue(Module1.DecodeString("", 4)) <> 0 Then
                BaseIsEnabled = True
                ' Exit Function returns the function's own result, which was never assigned and so
                ' is False, not the local Value.
                Exit Function
            ElseIf (CurrentKey.GetValue(Module1.DecodeString("", 4)) = 0 And CurrentKey.GetValue(Module1.DecodeString("", 4), 0) = 3) Or (CurrentKey.GetValue(Module1.DecodeString("", 4)) = 0 And CurrentKey.GetValue(Module1.DecodeString("", 4), 0) = 3) Then
                Value = True
            Else
                Value = False
            End If
        Catch ex As Exception
            Exit Function
        End Try

        Return Value
    End Function

    Private Function IsSecondEnabled() As Boolean
        Dim Value As Boolean
        SecondIsEnabled = False

        Try
            CurrentKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(Module1.DecodeString("", 1))

            If CurrentKey.GetValue(Module1.DecodeString("", 1)) <> 0 And CurrentKey.GetValue(Module1.DecodeString("", 1)) <> 0 Then
                SecondIsEnabled = True
                Exit Function
            ElseIf (CurrentKey.GetValue(Module1.DecodeString("", 1)) = 0 And CurrentKey.GetValue(Module1.DecodeString("", 1), 0) = 3) Or (CurrentKey.GetValue(Module1.DecodeString("", 1)) = 0 And CurrentKey.GetValue(Module1.DecodeString("", 1), 0) = 3) Then
                Value = True
            Else
                Value = False
            End If
        Catch ex As Exception
            Exit Function
        End Try

        Return Value
    End Function

    ''' <summary>
    ''' Written only by the two probes; the Value getter reads them right after calling the probes,
    ''' so they mean something only within that call.
    ''' </summary>
    Private BaseIsEnabled As Boolean
    Private SecondIsEnabled As Boolean

    Private Property IBooleanTweaker_Value() As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            ' These first two calls matter only for the fields they set. Traced case by case: both
            ' fields set gives False; exactly one set gives the other probe's returned pattern
            ' result, because the later calls re-run the probes on the same values; neither set
            ' gives True only when both probes return True. Example: with BaseIsEnabled set and
            ' IsSecondEnabled returning False, IsEnabled() returns False twice, so the result is
            ' False.
            IsEnabled()
            IsSecondEnabled()

            If BaseIsEnabled AndAlso SecondIsEnabled Then
                Return False
            ElseIf BaseIsEnabled AndAlso IsSecondEnabled() Then
                Return True
            ElseIf IsEnabled() AndAlso SecondIsEnabled Then
                Return True
            ElseIf IsEnabled() Then
                Return IsSecondEnabled()
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            ' Any exception, such as a missing key leaving CurrentKey as Nothing, is caught and
            ' dropped, so a failure midway keeps whatever was already written.
            Try
                If value Then
                    ' OpenSubKey with True gives a writable key, and SetValue stores the Integer 3
                    ' as a DWORD.
                    CurrentKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(Module1.DecodeString("", 11), True)
                    If CurrentKey.GetValue(Module1.DecodeString("", 11)) = 0 Then
                        CurrentKey.SetValue(Module1.DecodeString("", 11), 3)
                    ElseIf CurrentKey.GetValue(Module1.DecodeString("", 11)) = 0 Then
                        CurrentKey.SetValue(Module1.DecodeString("", 11), 3)
                    End If

                    CurrentKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(Module1.DecodeString("", 11), True)
                    If CurrentKey.GetValue(Module1.DecodeString("", 11)) = 0 Then
                        CurrentKey.SetValue(Module1.DecodeString("", 11), 3)
                    ElseIf CurrentKey.GetValue(Module1.DecodeString("", 11)) = 0 Then
                        CurrentKey.SetValue(Module1.DecodeString("", 11), 3)
                    End If
                Else
                    CurrentKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(Module1.DecodeString("", 11), True)
                    ' DeleteValue with False does not throw when the value is already gone, so
                    ' switching off an already-off pair does not raise.
                    CurrentKey.DeleteValue(Module1.DecodeString("", 11), False)
                    CurrentKey.DeleteValue(Module1.DecodeString("", 11), False)

                    CurrentKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(Module1.DecodeString("", 11), True)
                    CurrentKey.DeleteValue(Module1.DecodeString("", 11), False)
                    CurrentKey.DeleteValue(Module1.DecodeString("", 11), False)
                End If
            Catch ex As Exception
            End Try
        End Set
    End Property

    Private ReadOnly Property IBooleanTweaker_Name() As String Implements Interfaces.IBooleanTweaker.Name
        Get
            Return Localizator.SG.Tr(Module1.DecodeString("", 3), 2403)
        End Get
    End Property

    Private ReadOnly Property IBooleanTweaker_Description() As String Implements Interfaces.IBooleanTweaker.Description
        Get
            Return Localizator.SG.Tr(Module1.DecodeString("", 7), 2404)
        End Get
    End Property

End Class

Public Class RegistryInverseTweak
    Inherits RegistryAccess
    Implements Interfaces.IBooleanTweaker

    Private Property IBooleanTweaker_Value() As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            RootKey = Microsoft.Win32.Registry.LocalMachine
            ' Convert.ToBoolean treats any nonzero DWORD as True, so a stored 1 reads as off and a
            ' stored 0 reads as on.
            Return Not Convert.ToBoolean(RegistryIntHelper.ReadDword(Module1.DecodeString("", 16), Module1.DecodeString("", 16)))
        End Get
        Set(ByVal value As Boolean)
            RootKey = Microsoft.Win32.Registry.LocalMachine
            ' Convert.ToInt32 maps True to 1, unlike CInt, which gives -1. Turning the switch on
            ' writes 0, and turning it off writes 1.
            RegistryIntHelper.WriteDword(Module1.DecodeString("", 1), Module1.DecodeString("", 1), Convert.ToInt32(Not value))
        End Set
    End Property

    Private ReadOnly Property IBooleanTweaker_Name() As String Implements Interfaces.IBooleanTweaker.Name
        Get
            Return Localizator.SG.Tr(Module1.DecodeString("", 6), 2400)
        End Get
    End Property

    Private ReadOnly Property IBooleanTweaker_Description() As String Implements Interfaces.IBooleanTweaker.Description
        Get
            Return Nothing
        End Get
    End Property
End Class

Public Class RegistryChoiceTweak
    Implements Interfaces.ISelectTweaker

    Private Class RegistryChoice
        Inherits RegistryAccess
        Implements Interfaces.IBooleanTweaker

        Public Sub New(ByVal value As Integer, ByVal name As String, ByVal description As String)
            Me.mValue = value
            Me.mName = name
            Me.mDescription = description
        End Sub

        ''' <summary>
        ''' A missing value or any read failure leaves value at 0, which matches none of the three
        ''' choices (32, 64, 128), so then no choice shows as selected. Example: a stored 64 makes
        ''' only the second choice True.
        ''' </summary>
        Private Property IBooleanTweaker_Value() As Boolean Implements Interfaces.IBooleanTweaker.Value
            Get
                Dim value As UInteger = 0

                Try
                    CurrentKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(Module1.DecodeString("", 1), True)
                    Dim obj As Object = CurrentKey.GetValue(Module1.DecodeString("", 1))
                    If Not obj Is Nothing Then
                        value = CType(obj, UInteger)
                    End If
                Catch
                End Try

                Return (value = Me.mValue)
            End Get
            Set(ByVal Value As Boolean)
                ' Clearing a choice writes nothing. Only selecting one stores its number, and
                ' SetValue keeps that Integer as a DWORD.
                If Not Value Then Return

                CurrentKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(Module1.DecodeString("", 19), True)
                CurrentKey.SetValue(Module1.DecodeString("", 19), Me.mValue)
            End Set
        End Property

        Private ReadOnly Property IBooleanTweaker_Name() As String Implements Interfaces.IBooleanTweaker.Name
            Get
                Return Me.mName
            End Get
        End Property

        Private ReadOnly Property IBooleanTweaker_Description() As String Implements Interfaces.IBooleanTweaker.Description
            Get
                Return Me.mDescription
            End Get
        End Property

        Private mDescription As String
        Private mName As String
        Private mValue As Integer
    End Class

    Public Sub New()
        ' The choices are built once, and Values hands back this same array on every call.
        mChoices = New Interfaces.IBooleanTweaker(2) {New RegistryChoice(&H20, Module1.DecodeString("", 19), Module1.DecodeString("", 19)), _
                            New RegistryChoice(&H40, Module1.DecodeString("", 19), Module1.DecodeString("", 19)), _
                            New RegistryChoice(&H80, Module1.DecodeString("", 19), Module1.DecodeString("", 19))}
    End Sub

    Private ReadOnly Property ISelectTweaker_Name() As String Implements Interfaces.ISelectTweaker.Name
        Get
            Return Localizator.SG.Tr(Module1.DecodeString("", 0), 2392)
        End Get
    End Property

    Private ReadOnly Property ISelectTweaker_Description() As String Implements Interfaces.ISelectTweaker.Description
        Get
            ' The description joins the two translated texts for ids 2393 and 2394 with no
            ' separator.
            Return Localizator.SG.Tr(Module1.DecodeString("", 6), 2393) + Localizator.SG.Tr(Module1.DecodeString("", 6), 2394)
        End Get
    End Property

    Private ReadOnly Property ISelectTweaker_Values() As Interfaces.IBooleanTweaker() Implements Interfaces.ISelectTweaker.Values
        Get
            Return mChoices
        End Get
    End Property

    Private mChoices As Interfaces.IBooleanTweaker()
End Class
