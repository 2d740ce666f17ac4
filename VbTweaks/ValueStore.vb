''' <summary>
''' A file that holds one text value: Read() reads it, Write(text) writes it. A file with an empty path is not written.
''' </summary>
Public Class ValueStore
    Implements IDisposable
    Private ReadOnly path As String

    Public Sub New(ByVal path As String)
        Me.path = path
    End Sub

    Public Function Read() As String
        If path = "" OrElse Not IO.File.Exists(path) Then Return ""
        Return IO.File.ReadAllText(path)
    End Function

    Public Sub Write(ByVal text As String)
        If path <> "" Then IO.File.WriteAllText(path, text)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
    End Sub
End Class
