''' <summary>
''' Offers one choice out of three options, each a nested IBooleanTweaker, exposed through Values.
''' Each option opens a local-machine key with CreateSubKey, reads a value and compares Val of it
''' with its own number: 2, 1 or 0. Setting an option to true writes its number as a DWORD. Setting
''' it to false does nothing, so a change of choice is made by setting the newly chosen option to
''' true. The selector's Name comes from the localizer with index 2421.
''' </summary>
<Interfaces.VistaOnly()> _
Public Class MultiChoiceTweaker
    Implements Interfaces.ISelectTweaker
    ''' <summary>
    ''' The array order fixes the order of the options in Values: 2, then 1, then 0. The three
    ''' instances are created once per selector and reused on every access.
    ''' </summary>
    Private _values As Interfaces.IBooleanTweaker() = {New TwoValueTweaker(), New OneValueTweaker(), New ZeroValueTweaker()}

    Private Class TwoValueTweaker
        Implements Interfaces.IBooleanTweaker

        Private ReadOnly Property Name() As String Implements Interfaces.IBooleanTweaker.Name
            Get
                Return Localizator.SG.Tr(Module1.DecodeString("", 14), 2422)
            End Get
        End Property

        Private ReadOnly Property Description() As String Implements Interfaces.IBooleanTweaker.Description
            Get
                Return Nothing
            End Get
        End Property

        Private Property Value() As Boolean Implements Interfaces.IBooleanTweaker.Value
            Get
                ' CreateSubKey creates the key if it is missing and opens it writable, so even a
                ' read needs write access to the local-machine hive. Val turns the object into a
                ' number, e.g. a stored DWORD 2 or the text "2" gives 2 and makes this option
                ' true.
                Using subKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.CreateSubKey(Module1.DecodeString("", 17))
                    Return Val(subKey.GetValue(Module1.DecodeString("", 17), Module1.DecodeString("", 17))) = 2
                End Using
            End Get
            Set(ByVal value As Boolean)
                ' Only true writes; setting false leaves the registry untouched.
                If value Then
                    Using subKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.CreateSubKey(Module1.DecodeString("", 16))
                        ' SetValue with an Integer stores a REG_DWORD.
                        subKey.SetValue(Module1.DecodeString("", 16), 2)
                    End Using
                End If
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Same pattern as TwoValueTweaker, but matches and writes 1.
    ''' </summary>
    Private Class OneValueTweaker
        Implements Interfaces.IBooleanTweaker

        Private ReadOnly Property Name() As String Implements Interfaces.IBooleanTweaker.Name
            Get
                Return Localizator.SG.Tr(Module1.DecodeString("", 10), 2423)
            End Get
        End Property

        Private ReadOnly Property Description() As String Implements Interfaces.IBooleanTweaker.Description
            Get
                Return Nothing
            End Get
        End Property

        Private Property Value() As Boolean Implements Interfaces.IBooleanTweaker.Value
            Get
                Using subKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.CreateSubKey(Module1.DecodeString("", 19))
                    Return Val(subKey.GetValue(Module1.DecodeString("", 19), Module1.DecodeString("", 19))) = 1
                End Using
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Using subKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.CreateSubKey(Module1.DecodeString("", 3))
                        subKey.SetValue(Module1.DecodeString("", 3), 1)
                    End Using
                End If
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Same pattern as the other options, but matches and writes 0.
    ''' </summary>
    Private Class ZeroValueTweaker
        Implements Interfaces.IBooleanTweaker

        Private ReadOnly Property Name() As String Implements Interfaces.IBooleanTweaker.Name
            Get
                Return Localizator.SG.Tr(Module1.DecodeString("", 6), 2424)
            End Get
        End Property

        Private ReadOnly Property Description() As String Implements Interfaces.IBooleanTweaker.Description
            Get
                Return Nothing
            End Get
        End Property

        Private Property Value() As Boolean Implements Interfaces.IBooleanTweaker.Value
            Get
                Using subKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.CreateSubKey(Module1.DecodeString("", 14))
                    ' Val returns 0 for text that has no leading number, so this option also reads
                    ' as true for any such stored or default text, not just a stored 0.
                    Return Val(subKey.GetValue(Module1.DecodeString("", 14), Module1.DecodeString("", 14))) = 0
                End Using
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Using subKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.CreateSubKey(Module1.DecodeString("", 10))
                        subKey.SetValue(Module1.DecodeString("", 10), 0)
                    End Using
                End If
            End Set
        End Property
    End Class

#Region "ISelectTweaker"

    Private ReadOnly Property Name() As String Implements Interfaces.ISelectTweaker.Name
        Get
            Return Localizator.SG.Tr(Module1.DecodeString("", 16), 2421)
        End Get
    End Property

    Private ReadOnly Property Description() As String Implements Interfaces.ISelectTweaker.Description
        Get
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Returns the same array each time, so every caller works with the same three option
    ''' instances.
    ''' </summary>
    Private ReadOnly Property Values() As Interfaces.IBooleanTweaker() Implements Interfaces.ISelectTweaker.Values
        Get
            Return _values
        End Get
    End Property
#End Region

End Class
