Imports Localizator

''' <summary>
''' The nested helpers all work through the Shared RootKey and CurrentKey, so every subclass and
''' instance sees the same values. Because of that, a caller must set RootKey immediately before
''' each helper call.
''' </summary>
Public Class RegistryAccess ' Usage: To make your registry related Tweaks easier, make it inherited and extend from this Class.
    ''' <summary>
    ''' Overwritten by every helper call except WriteString, so it reflects only the most recent key
    ''' opened or created.
    ''' </summary>
    Public Shared CurrentKey As Microsoft.Win32.RegistryKey
    ''' <summary>
    ''' Set on each pass of ContainsValueName's loop, so it holds the last name examined even when
    ''' no match is found.
    ''' </summary>
    Public Shared LastValueName As String

    ''' <summary>
    ''' Starts as Nothing; a helper called before any tweak sets it throws inside its Try and
    ''' returns its fallback of False, 0 or "", or writes nothing.
    ''' </summary>
    Public Shared RootKey As Microsoft.Win32.RegistryKey = Nothing


    Public Class RegistryFlagHelper 'common Class for REGISTRY flags, computes yes no value.
        ''' <summary>
        ''' True only when the value exists and equals 1. The comparison is late-bound, so a stored
        ''' "1" matches as well, while non-numeric text throws and ends in the Catch. A missing key
        ''' makes OpenSubKey return Nothing, and the next line's exception also yields False.
        ''' </summary>
        Public Shared Function ReadFlag(ByVal subkey As String, ByVal valueName As String) As Boolean
            Try
                CurrentKey = RootKey.OpenSubKey(subkey)
                Dim objval As Object
                objval = CurrentKey.GetValue(valueName)
                CurrentKey.Close()
                If objval Is Nothing Then Return False
                If objval = 1 Then
                    Return True
                Else : Return False
                End If
            Catch
                Return False
            End Try

        End Function
        ''' <summary>
        ''' True only when useit is set and the key has a value whose name matches valueName
        ''' ignoring case and whose data is 0; e.g. a stored Flag=0 asked for as "flag" returns
        ''' True, while Flag=1 or no such value returns False.
        ''' </summary>
        Public Shared Function ContainsValueName(ByVal useit As Boolean, ByVal subkeyname As String, ByVal valueName As String) As Boolean

            Dim ValueNames() As String
            Dim i As Integer
            Dim res As Boolean = False

            ' A false useit returns False without touching the registry.
            If Not useit Then
                Return res
            End If

            Try
                CurrentKey = RootKey.OpenSubKey(subkeyname)

                ValueNames = CurrentKey.GetValueNames
                For i = 0 To ValueNames.Length - 1 Step 1

                    LastValueName = ValueNames(i)
                    If LastValueName.ToLower = valueName.ToLower Then


                        If CurrentKey.GetValue(valueName) = 0 Then
                            Return True
                        End If
                    End If
                Next
            Catch
                Return False
            End Try
            Return False
        End Function
        ''' <summary>
        ''' True stores DWORD 1, the value ReadFlag treats as on. False deletes the value without
        ''' throwing when it is absent, which ReadFlag reads as off. CreateSubKey builds any missing
        ''' keys along the path.
        ''' </summary>
        Public Shared Sub WriteFlag(ByVal subkeyname As String, ByVal valueName As String, ByVal write As Boolean)
            Try
                CurrentKey = RootKey.CreateSubKey(subkeyname)
                If write Then
                    CurrentKey.SetValue(valueName, 1, Microsoft.Win32.RegistryValueKind.DWord)
                Else : CurrentKey.DeleteValue(valueName, False)
                End If
            Catch
            End Try

        End Sub
        ''' <summary>
        ''' Opposite encoding to WriteFlag: write True stores DWORD 0, the value ContainsValueName
        ''' looks for, and false deletes the value. A false useit returns at once.
        ''' </summary>
        Public Shared Sub ToggleFlag(ByVal useit As Boolean, ByVal subkeyname As String, ByVal valueName As String, ByVal write As Boolean)
            If useit Then
            Else : Exit Sub
            End If
            Try
                CurrentKey = RootKey.CreateSubKey(subkeyname)
                If write Then
                    CurrentKey.SetValue(valueName, 0, Microsoft.Win32.RegistryValueKind.DWord)
                Else
                    CurrentKey.DeleteValue(valueName, False)
                End If
            Catch

            End Try

        End Sub

    End Class
    Public Class RegistryStringMatcher
        ''' <summary>
        ''' Compares the value's text with str, ignoring case; a missing key or value gives False,
        ''' and CStr turns non-string data into text first, e.g. a DWORD 3 compares as "3".
        ''' </summary>
        Public Shared Function MatchesStringValue(ByVal subkey As String, ByVal valueName As String, ByVal str As String) As Boolean
            Try
                CurrentKey = RootKey.OpenSubKey(subkey)
                Dim objval As Object
                objval = CurrentKey.GetValue(valueName)
                If objval Is Nothing Then Return False
                If CStr(objval).ToLower = str.ToLower Then
                    Return True
                Else : Return False
                End If
            Catch
                Return False
            End Try

        End Function

        ''' <summary>
        ''' True writes str as REG_SZ and false deletes the value. The key is closed on success, and
        ''' any error, such as lacking write access to the key, is swallowed.
        ''' </summary>
        Public Shared Sub WriteStringValue(ByVal subkey As String, ByVal valueName As String, ByVal str As String, ByVal write As Boolean)
            Try
                CurrentKey = RootKey.CreateSubKey(subkey)
                If write Then
                    CurrentKey.SetValue(valueName, str, Microsoft.Win32.RegistryValueKind.String)
                Else
                    CurrentKey.DeleteValue(valueName, False)
                End If
                CurrentKey.Close()
            Catch

            End Try

        End Sub
    End Class
    Public Class RegistryIntHelper
        ''' <summary>
        ''' Three results: the stored number; -1 when the key exists but the value does not; 0 when
        ''' anything throws, including a missing key or text that CInt cannot convert.
        ''' </summary>
        Public Shared Function ReadDword(ByVal subkey As String, ByVal valueName As String) As Integer
            ' Assigning Nothing to an Integer gives 0, and that 0 is returned when an exception is
            ' caught.
            Dim res As Integer = Nothing

            Try
                CurrentKey = RootKey.OpenSubKey(subkey)

                res = CInt(CurrentKey.GetValue(valueName, -1))

            Catch

            End Try
            Return res

        End Function

        ''' <summary>
        ''' Writes value as a DWORD and creates the key path as needed; any failure is ignored.
        ''' </summary>
        Public Shared Sub WriteDword(ByVal subkey As String, ByVal valueName As String, ByVal value As Integer)
            Try
                CurrentKey = RootKey.CreateSubKey(subkey)
                CurrentKey.SetValue(valueName, value, Microsoft.Win32.RegistryValueKind.DWord)
            Catch

            End Try
        End Sub


    End Class
    Public Class RegistryStringValue
        ''' <summary>
        ''' Returns "" when the value is missing, when the key is missing or when any other
        ''' exception occurs.
        ''' </summary>
        Public Shared Function ReadString(ByVal subkey As String, ByVal valueName As String) As String

            Try
                CurrentKey = RootKey.OpenSubKey(subkey)
                Return CStr(CurrentKey.GetValue(valueName, ""))
            Catch

            End Try
            Return ""
        End Function

        Public Shared Sub WriteString(ByVal subkey As String, ByVal valueName As String, ByVal str As String)
            Try
                ' This helper disposes its key through Using and leaves CurrentKey untouched.
                Using key As Microsoft.Win32.RegistryKey = RootKey.CreateSubKey(subkey)
                    key.SetValue(valueName, str, Microsoft.Win32.RegistryValueKind.String)
                End Using
            Catch

            End Try
        End Sub
    End Class
End Class
''' <summary>
''' Same current-user flag pattern as FileExtensionsTweak: RootKey is set to HKEY_CURRENT_USER
''' before each call, ReadFlag reports on for a stored 1, and WriteFlag writes 1 or deletes the
''' value. SG.Tr is reached through the file's Imports Localizator.
''' </summary>
Public Class CurrentUserBoolTweaker
    Inherits RegistryAccess
    Implements Interfaces.IBooleanTweaker

    Private ReadOnly Property Name() As String Implements Interfaces.IBooleanTweaker.Name
        Get
            Return SG.Tr("Show Hidden Files/Folders", 2416)
        End Get
    End Property
    Private ReadOnly Property Description() As String Implements Interfaces.IBooleanTweaker.Description
        Get
            Return SG.Tr("Change the state of Hidden Files/Folders", 2417)
        End Get
    End Property

    Private Property Value() As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            RootKey = Microsoft.Win32.Registry.CurrentUser
            Return RegistryFlagHelper.ReadFlag("", "")
        End Get
        Set(ByVal value As Boolean)
            RootKey = Microsoft.Win32.Registry.CurrentUser
            RegistryFlagHelper.WriteFlag("", "", value)
        End Set
    End Property
End Class
