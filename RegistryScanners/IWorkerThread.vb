Imports System.Threading

''' <summary>
''' A job that runs on a worker thread: a() cancels it, b() gives its thread.
''' </summary>
Public Interface IWorkerThread
    Sub a()
    Function b() As Thread
End Interface
