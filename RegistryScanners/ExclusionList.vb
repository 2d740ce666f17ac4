''' <summary>
''' Entries the user has excluded (by source and target) for this session: they are not reported again.
''' </summary>
Public Module ExclusionList
    Private ReadOnly excluded As New HashSet(Of String)

    Public Sub AddExclusion(ByVal source As String, ByVal target As String)
        SyncLock excluded
            excluded.Add(source & vbNullChar & target)
        End SyncLock
    End Sub

    Public Function IsExcluded(ByVal source As String, ByVal target As String) As Boolean
        SyncLock excluded
            Return excluded.Contains(source & vbNullChar & target)
        End SyncLock
    End Function
End Module
