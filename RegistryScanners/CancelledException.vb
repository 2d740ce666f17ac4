''' <summary>
''' Ends a running job; IsCompleted() tells whether the job ended by having done its work rather than by Stop.
''' </summary>
Public Class CancelledException
    Inherits Exception

    Private completed As Boolean

    Public Function IsCompleted() As Boolean
        Return completed
    End Function

    Public Sub SetCompleted(ByVal value As Boolean)
        completed = value
    End Sub
End Class
