Imports Interfaces
Imports Microsoft.Win32

''' <summary>
''' Tweak that reads as on only when both HTA shell verbs carry exactly the commands it writes.
''' Switching it off deletes both verb keys.
''' </summary>
Public Class ClassesRootAssociationTweak
    Implements IBooleanTweaker

    Private ReadOnly Property Name() As String Implements IBooleanTweaker.Name
        Get
            Return Localizator.SG.Tr("Запуск приложений mshta", 2313)
        End Get
    End Property

    Private ReadOnly Property Description() As String Implements IBooleanTweaker.Description
        Get
            Return Localizator.SG.Tr("Восстановление поддержки запуск приложений HTML из Проводника", 2314)
        End Get
    End Property

    Private Property Value() As Boolean Implements IBooleanTweaker.Value
        Get
            Dim editCommand, openCommand As String
            ' If the helper returns the Nothing default passed here, Convert.ToString turns it
            ' into an empty string, the comparison below fails, and the getter returns False.
            editCommand = Convert.ToString(RegistryHelper.GetValue(Registry.ClassesRoot, ".hta\shell\edit\command", "", Nothing))
            openCommand = Convert.ToString(RegistryHelper.GetValue(Registry.ClassesRoot, ".hta\shell\open\command", "", Nothing))
            ' Both strings must match exactly, case and spacing included, so for example
            ' "Notepad.exe %1" reads as off.
            If editCommand = "notepad.exe %1" Then
                Return openCommand = "mshta.exe %1"
            End If
            Return False
        End Get
        Set(ByVal Value As Boolean)
            If Value Then
                ' Each command value is written before the empty default of its verb key. Setting
                ' False deletes the two verb keys rather than writing other commands.
                RegistryHelper.SetValue(Registry.ClassesRoot, ".hta\shell\edit\command", "", "notepad.exe %1", RegistryValueKind.String)
                RegistryHelper.SetValue(Registry.ClassesRoot, ".hta\shell\edit", "", "", RegistryValueKind.String)
                RegistryHelper.SetValue(Registry.ClassesRoot, ".hta\shell\open\command", "", "mshta.exe %1", RegistryValueKind.String)
                RegistryHelper.SetValue(Registry.ClassesRoot, ".hta\shell\open", "", "", RegistryValueKind.String)
            Else
                RegistryHelper.DeleteKey(Registry.ClassesRoot, ".hta\shell\edit")
                RegistryHelper.DeleteKey(Registry.ClassesRoot, ".hta\shell\open")
            End If
        End Set
    End Property
End Class
