''' <summary>
''' Ends a running job; a() tells whether the job ended by having done its work rather than by Stop.
''' </summary>
Public Class CancelledException
    Inherits Exception

    Private completed As Boolean

    Public Function a() As Boolean
        Return completed
    End Function

    Public Sub a(ByVal value As Boolean)
        completed = value
    End Sub
End Class
