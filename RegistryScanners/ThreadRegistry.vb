''' <summary>
''' The jobs whose worker threads are running: b() registers a job, a() unregisters it.
''' </summary>
Public Module ThreadRegistry
    Private ReadOnly jobs As New List(Of IWorkerThread)

    Public Sub b(ByVal job As IWorkerThread)
        SyncLock jobs
            jobs.Add(job)
        End SyncLock
    End Sub

    Public Sub a(ByVal job As IWorkerThread)
        SyncLock jobs
            jobs.Remove(job)
        End SyncLock
    End Sub
End Module
