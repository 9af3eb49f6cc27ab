' Runs queued delegates in parallel while capping how many run at once. Callers queue work with
' mAdd and then call mStart, which starts a background dispatcher thread. Under a lock on the
' Monitor, the dispatcher marks the next unstarted task as taken and gives it a background thread
' of its own, sleeping 100 ms whenever the cap is reached. Each Task calls mRelease when its
' delegate ends, which frees a slot and counts the task as ready. The dispatcher exits once no
' unstarted task remains, so tasks added after that wait for another mStart.
Imports System.Threading

Namespace BRIGHT_Framework.NTools.NThreading

#Region "Monitor"

    Public Class Monitor

#Region "Private Properties"

        Private _max As Integer
        ''' <summary>
        ''' Maps each queued task to True once the dispatcher has handed it a thread.
        ''' </summary>
        Private _tasks As IDictionary(Of Task, Boolean)
        Private _thread As System.Threading.Thread
        Private _countAll As Integer
        Private _countRunning As Integer
        Private _countReady As Integer

#End Region

#Region "Constructor"

        Public Sub New(iMax As Integer)
            _max = iMax
            _tasks = New Dictionary(Of Task, Boolean)()
        End Sub

#End Region

#Region "Public Methods"

        Public Sub mAdd(iMethod As Task.DMethod, ParamArray iParamaters As Object())
            Dim task = New Task(iMethod, iParamaters)
            SyncLock Me
                _tasks.Add(task, False)
                _countAll += 1
            End SyncLock
        End Sub

        Public Sub mStart(Optional iAsync As Boolean = True)
            _thread = New Thread(AddressOf mExecute)
            _thread.IsBackground = True
            _thread.Priority = ThreadPriority.BelowNormal
            _thread.Start()

            If iAsync = False Then
                ' Blocking mode polls every 100 ms until every added task has released, that is,
                ' until pCountReady equals pCountAll.
                While pCountOpen > 0
                    Thread.Sleep(100)
                End While
            End If
        End Sub

        Public Sub mRelease(iTask As Task)
            SyncLock Me
                _countRunning -= 1
                _countReady += 1
            End SyncLock
        End Sub

#End Region

#Region "Private methods"

        Private Sub mExecute()
            While True
                Dim task As Task = Nothing

                SyncLock Me
                    ' At the cap, task stays Nothing and the loop sleeps until mRelease lowers
                    ' _countRunning.
                    If _countRunning < _max Then
                        task = (From m In _tasks Where Not m.Value Select m.Key).FirstOrDefault()

                        If task Is Nothing Then
                            ' The loop exits while started tasks may still be running; only
                            ' mStart's blocking wait covers their completion.
                            Exit While
                        End If

                        _tasks(task) = True
                        _countRunning += 1
                    End If
                End SyncLock

                If Not task Is Nothing Then
                    task.mStart(Me)
                Else
                    Thread.Sleep(100)
                End If
            End While
        End Sub

        ''' <summary>
        ''' Results come back in dictionary order, with Nothing for tasks that threw or have not
        ''' finished; their exceptions are on pException.
        ''' </summary>
        Public Function mGetResults() As IList(Of Object)
            Dim result As IList(Of Object) = New List(Of Object)()
            For Each m In _tasks
                result.Add(m.Key.pResult)
            Next

            Return result
        End Function

#End Region

#Region "Properties"

        Public ReadOnly Property pCountAll As Integer
            Get
                Return _countAll
            End Get
        End Property

        ''' <summary>
        ''' Counts tasks added but not yet released, waiting or running: 5 added and 2 released
        ''' gives 3.
        ''' </summary>
        Public ReadOnly Property pCountOpen As Integer
            Get
                Return _countAll - _countReady
            End Get
        End Property

        Public ReadOnly Property pCountRunning As Integer
            Get
                Return _countRunning
            End Get
        End Property

        Public ReadOnly Property pCountReady As Integer
            Get
                Return _countReady
            End Get
        End Property

#End Region

    End Class

#End Region

#Region "Task"

    ''' <summary>
    ''' Holds one delegate call with its arguments, runs it on its own thread and reports back to
    ''' the Monitor that started it.
    ''' </summary>
    Public Class Task

#Region "Private properties"

        Private _method As DMethod
        Private _paramaters As Object()
        Private _monitor As Monitor
        Private _thread As System.Threading.Thread
        Private _result As Object
        Private _exception As Exception

#End Region

#Region "Constructors"

        Public Sub New(iMethod As DMethod, ParamArray iParamaters As Object())
            _method = iMethod
            _paramaters = iParamaters
        End Sub

#End Region

#Region "Public Methods"

        Public Sub mStart(iMonitor As Monitor)
            _monitor = iMonitor
            _thread = New Thread(AddressOf mExecute)
            _thread.IsBackground = True
            _thread.Priority = ThreadPriority.BelowNormal
            _thread.Start()
        End Sub

#End Region

#Region "Private Methods"

        Private Sub mExecute()
            Try
                ' An exception is stored rather than rethrown, so the release below runs in every
                ' case and the Monitor's counts stay balanced.
                _result = _method.Invoke(_paramaters)
            Catch ex As Exception
                _exception = ex
            End Try

            _monitor.mRelease(Me)
        End Sub

#End Region

#Region "Properties"

        Public ReadOnly Property pResult As Object
            Get
                Return _result
            End Get
        End Property

        Public ReadOnly Property pException As Exception
            Get
                Return _exception
            End Get
        End Property

#End Region

#Region "Delegates"

        ''' <summary>
        ''' Receives the parameter array given to mAdd; the return value becomes pResult.
        ''' </summary>
        Public Delegate Function DMethod(iObjects As Object()) As Object

#End Region

    End Class

#End Region

End Namespace
