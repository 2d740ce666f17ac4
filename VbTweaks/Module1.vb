''' <summary>
''' Accessor of the hidden strings: gives back the text it is handed, unchanged.
''' </summary>
Public Module Module1
    Public Function DecodeString(ByVal text As String, ByVal key As Integer) As String
        Return text
    End Function
End Module
