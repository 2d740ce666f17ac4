Imports Utils

''' <summary>
''' VistaOnly flag tweak kept in the current-user hive through RegistryFlagHelper; the key path and
''' value name come from Module1.DecodeString.
''' </summary>
<Interfaces.VistaOnly()> _
Public Class HideLastUserTweak
    Inherits RegistryAccess
    Implements Interfaces.IBooleanTweaker

#Region "Интерфейсные функции"

    Private ReadOnly Property Name() As String Implements Interfaces.IBooleanTweaker.Name
        Get
            Return Localizator.SG.Tr(Module1.DecodeString("", 3), 2383) 'Не показывать последнего пользователя
        End Get
    End Property

    Private ReadOnly Property Description() As String Implements Interfaces.IBooleanTweaker.Description
        Get
            Return Nothing
        End Get
    End Property

    Private Property Value() As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            ' RootKey is reset before each call because every RegistryAccess subclass writes that
            ' Shared field. A stored 1 reads as on, and turning it off deletes the value.
            RootKey = Microsoft.Win32.Registry.CurrentUser
            Return RegistryFlagHelper.ReadFlag(Module1.DecodeString("", 4), Module1.DecodeString("", 4))
        End Get
        Set(ByVal value As Boolean)
            RootKey = Microsoft.Win32.Registry.CurrentUser
            RegistryFlagHelper.WriteFlag(Module1.DecodeString("", 7), Module1.DecodeString("", 7), value)
        End Set
    End Property

#End Region

End Class

''' <summary>
''' VistaOnly tweak that keeps its state in a ValueStore rather than in the registry. The getter
''' reports true only when the stored text equals the DecodeString result exactly.
''' </summary>
<Interfaces.VistaOnly()> _
Public Class StringMatchTweaker
    Inherits RegistryAccess
    Implements Interfaces.IBooleanTweaker

#Region "Интерфейсные функции"

    Private ReadOnly Property Name() As String Implements Interfaces.IBooleanTweaker.Name
        Get
            Return Localizator.SG.Tr(Module1.DecodeString("", 4), 2382) 'Показывать кнопку выключения компьютера на экране входа
        End Get
    End Property

    Private ReadOnly Property Description() As String Implements Interfaces.IBooleanTweaker.Description
        Get
            Return Nothing
        End Get
    End Property

    Private Property Value() As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            ' Each access opens its own ValueStore in a Using block, so the store is disposed on
            ' both Return paths.
            Using configFile As New ValueStore(Module1.DecodeString("", 9))
                If configFile.Read() = Module1.DecodeString("", 9) Then
                    Return True
                Else
                    Return False
                End If
            End Using
        End Get
        Set(ByVal value As Boolean)
            Using configFile As New ValueStore(Module1.DecodeString("", 0))
                If value Then
                    configFile.Write(Module1.DecodeString("", 0))
                Else
                    configFile.Write(Module1.DecodeString("", 0))
                End If
            End Using
        End Set
    End Property

#End Region

End Class
