Imports System.Threading

''' <summary>
''' A job that runs on a worker thread: Cancel() cancels it, GetWorkerThread() gives its thread.
''' </summary>
Public Interface IWorkerThread
    Sub Cancel()
    Function GetWorkerThread() As Thread
End Interface
