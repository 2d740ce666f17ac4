''' <summary>
''' Two switches over registry flags, both reached through RegistryHelper. ClassesRootTweaker works
''' in HKEY_CLASSES_ROOT: it is on when its flag reads as zero, turns on by deleting two values, and
''' turns off by writing empty strings. LocalMachineDwordTweaker works in HKEY_LOCAL_MACHINE: it is
''' on when its flag reads as nonzero and writes DWORD 1 or 0.
''' </summary>
Public Class ClassesRootTweaker
    Implements Interfaces.IBooleanTweaker

    Private ReadOnly Property Name() As String Implements Interfaces.IBooleanTweaker.Name
        Get
            Return Localizator.SG.Tr(Module1.DecodeString("", 10), 2301) 'Запретить показывать информацию в Проводнике
        End Get
    End Property

    Private ReadOnly Property Description() As String Implements Interfaces.IBooleanTweaker.Description
        Get
            Return Nothing
        End Get
    End Property

    Private Property Value() As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            ' Both reads take the same arguments, so the result is False when the flag reads
            ' nonzero and True otherwise. An empty string, as the setter writes, is no number, so
            ' GetValue returns its sense True for it and the switch shows off.
            If RegistryHelper.GetValue(Microsoft.Win32.Registry.ClassesRoot, Module1.DecodeString("", 19), Module1.DecodeString("", 19), 0, True) Then
                Return Not RegistryHelper.GetValue(Microsoft.Win32.Registry.ClassesRoot, Module1.DecodeString("", 19), Module1.DecodeString("", 19), 0, True)
            Else
                Return True
            End If
        End Get
        Set(ByVal value As Boolean)
            If value Then
                ' DeleteValue skips a missing key and does not throw on a missing value, so
                ' turning the switch on twice does not raise.
                RegistryHelper.DeleteValue(Microsoft.Win32.Registry.ClassesRoot, Module1.DecodeString("", 13), Module1.DecodeString("", 13))
                RegistryHelper.DeleteValue(Microsoft.Win32.Registry.ClassesRoot, Module1.DecodeString("", 13), Module1.DecodeString("", 13))
            Else
                ' SetValue stores the empty text as a String value and creates the key if it is
                ' absent.
                RegistryHelper.SetValue(Microsoft.Win32.Registry.ClassesRoot, Module1.DecodeString("", 13), Module1.DecodeString("", 13), "", Microsoft.Win32.RegistryValueKind.String)
                RegistryHelper.SetValue(Microsoft.Win32.Registry.ClassesRoot, Module1.DecodeString("", 13), Module1.DecodeString("", 13), "", Microsoft.Win32.RegistryValueKind.String)
            End If
        End Set
    End Property

End Class

Public Class LocalMachineDwordTweaker
    Implements Interfaces.IBooleanTweaker

    Private ReadOnly Property Name() As String Implements Interfaces.IBooleanTweaker.Name
        Get
            ' Tr runs twice with the same id 2296, and the first result is fed back in as the
            ' text.
            Return Localizator.SG.Tr(Localizator.SG.Tr(Module1.DecodeString("", 6), 2296), 2296) '"Запретить установку пакетов тем"
        End Get
    End Property

    Private ReadOnly Property Description() As String Implements Interfaces.IBooleanTweaker.Description
        Get
            Return Localizator.SG.Tr(Localizator.SG.Tr(Module1.DecodeString("", 14), 2296), 2296) ' Запретить установку пакетов тем
        End Get
    End Property

    Private Property Value() As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            ' Missing values read as 0, so the switch starts off until the setter writes 1.
            Return RegistryHelper.GetValue(Microsoft.Win32.Registry.LocalMachine, Module1.DecodeString("", 2), Module1.DecodeString("", 2), 0, True)
        End Get
        Set(ByVal value As Boolean)
            If value Then
                RegistryHelper.SetValue(Microsoft.Win32.Registry.LocalMachine, Module1.DecodeString("", 0), Module1.DecodeString("", 0), 1, Microsoft.Win32.RegistryValueKind.DWord)
            Else
                RegistryHelper.SetValue(Microsoft.Win32.Registry.LocalMachine, Module1.DecodeString("", 0), Module1.DecodeString("", 0), 0, Microsoft.Win32.RegistryValueKind.DWord)
            End If
        End Set
    End Property

End Class
