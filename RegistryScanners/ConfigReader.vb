Imports Microsoft.Win32

''' <summary>
''' Reads a Boolean option of the program from its key in the current user's registry; False when absent.
''' </summary>
Public Module ConfigReader
    Public Function ReadFlag(ByVal name As String) As Boolean
        Using key As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\" & ProductSettings.CompanyName & "\" & ProductSettings.ProductName)
            If key Is Nothing Then Return False
            Return CBool(key.GetValue(name, False))
        End Using
    End Function
End Module
