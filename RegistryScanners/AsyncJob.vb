' Runs a subclass's Run method on the caller's thread, a thread-pool thread or a dedicated
' background thread. Start sets the shared running flag and hands off to Execute, which registers
' the job with ThreadRegistry, calls Run, sets a final status and always raises Closed.
' Cancellation is cooperative: Stop clears the flag, and Run must call CheckCancelled, whose
' CancelledException Execute catches.
Imports System.Threading

Public MustInherit Class AsyncJob(Of TEventArgs As EventArgs)
    Implements IEventSource(Of TEventArgs), IWorkerThread

    ''' <summary>
    ''' When True, asynchronous starts queue the job to the thread pool instead of creating a new
    ''' thread.
    ''' </summary>
    Protected _usePool As Boolean
    ''' <summary>
    ''' Written by Start, Stop, Running and Execute's cleanup, and polled by CheckCancelled on the
    ''' worker thread.
    ''' </summary>
    Private _running As Boolean
    Private _workerThread As Thread
    Protected _statusMessage As String

    Public Event Closed As EventHandler Implements IEventSource(Of TEventArgs).Closed
    Public Event Progress As EventHandler(Of TEventArgs) Implements IEventSource(Of TEventArgs).ItemsChanged
    Public Event StatusChanged As EventHandler Implements IEventSource(Of TEventArgs).StatusChanged

    Protected MustOverride Sub Run()

    ''' <summary>
    ''' The text is stored under a lock on this instance, but the event is raised after the lock is
    ''' released, and any exception from a handler is logged rather than passed back to the job.
    ''' </summary>
    Protected Sub SetStatus(ByVal text As String)
        Try
            SyncLock Me
                _statusMessage = text
            End SyncLock
            RaiseEvent StatusChanged(Me, EventArgs.Empty)
        Catch ex As Exception
            MessageDialog.LogException(ex)
        End Try
    End Sub

    Private Sub AddClosedHandler(ByVal handler As EventHandler)
        AddHandler Closed, handler
    End Sub

    Private Sub RemoveClosedHandler(ByVal handler As EventHandler)
        RemoveHandler Closed, handler
    End Sub

    Private Sub AddProgressHandler(ByVal handler As EventHandler(Of TEventArgs))
        AddHandler Progress, handler
    End Sub

    Private Sub RemoveProgressHandler(ByVal handler As EventHandler(Of TEventArgs))
        RemoveHandler Progress, handler
    End Sub

    Private Sub AddStatusChangedHandler(ByVal handler As EventHandler)
        AddHandler StatusChanged, handler
    End Sub

    Private Sub RemoveStatusChangedHandler(ByVal handler As EventHandler)
        RemoveHandler StatusChanged, handler
    End Sub

    Public ReadOnly Property Status() As String Implements IEventSource(Of TEventArgs).Status
        Get
            Return _statusMessage
        End Get
    End Property

    Public Sub Start(ByVal runAsync As Boolean) Implements IEventSource(Of TEventArgs).Start

        ' Set before dispatch so that a CheckCancelled call early in Run does not throw.
        _running = True

        If runAsync Then

            If _usePool Then
                System.Threading.ThreadPool.QueueUserWorkItem(AddressOf Execute)
            Else
                Dim worker As New Thread(AddressOf Execute)
                worker.IsBackground = True
                worker.Priority = ThreadPriority.Normal
                worker.Start()
            End If

        Else
            ' In synchronous mode the whole job, including the Closed event, finishes before Start
            ' returns.
            Execute(Nothing)
        End If

    End Sub

    Public Sub [Stop]() Implements IEventSource(Of TEventArgs).Stop
        _running = False
    End Sub

    Public ReadOnly Property IsRunning() As Boolean Implements IEventSource(Of TEventArgs).IsRunning
        Get
            Return _running
        End Get
    End Property

    Public WriteOnly Property Running() As Boolean Implements IEventSource(Of TEventArgs).Running
        Set(ByVal value As Boolean)
            _running = value
        End Set
    End Property

    Public Sub Cancel() Implements IWorkerThread.Cancel
        [Stop]()
    End Sub

    Public Function GetWorkerThread() As Thread Implements IWorkerThread.GetWorkerThread
        Return _workerThread
    End Function

    Protected Sub Execute(ByVal state As Object)
        Try

            ' GetWorkerThread returns this thread only while Execute is running; it is Nothing
            ' before and after.
            _workerThread = Thread.CurrentThread
            ThreadRegistry.Register(Me)

            Run()

            SetStatus(Localizator.SG.Tr("", 2181, New Object() {}))

        Catch ex As CancelledException

            If ex.IsCompleted() Then
                SetStatus(Localizator.SG.Tr(Localizator.SG.Tr("", 2181, New Object() {}), 2181, New Object() {}))
            Else
                SetStatus(Localizator.SG.Tr("", 2182, New Object() {}))
            End If
        Finally
            ' This block runs after success, cancellation or any other exception, so the job is
            ' always unregistered and Closed always fires; exceptions other than
            ' CancelledException continue upward afterwards.
            ThreadRegistry.Unregister(Me)
            _workerThread = Nothing
            _running = False
            RaiseEvent Closed(Me, EventArgs.Empty)
        End Try
    End Sub

    Protected Sub CheckCancelled()
        If Not _running Then
            Throw New CancelledException()
        End If
        Thread.Sleep(0)
    End Sub

    ''' <summary>
    ''' Handlers run on the calling thread, which is the worker thread when the job was started
    ''' asynchronously.
    ''' </summary>
    Public Sub ReportProgress(ByVal e As TEventArgs)
        RaiseEvent Progress(Me, e)
    End Sub

End Class
