''' <summary>
''' The jobs whose worker threads are running: Register() adds a job, Unregister() takes it off.
''' </summary>
Public Module ThreadRegistry
    Private ReadOnly jobs As New List(Of IWorkerThread)

    Public Sub Register(ByVal job As IWorkerThread)
        SyncLock jobs
            jobs.Add(job)
        End SyncLock
    End Sub

    Public Sub Unregister(ByVal job As IWorkerThread)
        SyncLock jobs
            jobs.Remove(job)
        End SyncLock
    End Sub
End Module
