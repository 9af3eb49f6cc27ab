' Runs one ITask on a background thread, watched by a second thread that enforces a time limit.
' mStart stores the scheduler and starts the watcher. The watcher starts the task thread and polls
' it about once per second. When pMaxExecutionTime has passed, it asks the task to stop and aborts
' it if it does not end within 5 seconds. Once the task thread ends, the watcher reports back
' through mSubTaskStopped. Task exceptions are logged and exposed via pTaskFailed and
' pTaskException. Set pMaxExecutionTime before mStart: at its default of zero, the limit is hit on
' the first check.
Imports BRIGHT_Framework_Lib_Log.Log

Namespace BRIGHT_Framework.NGeneral
''' <summary>
''' 1 taak welke als root heet, welke meerdere taken kan hebben
''' </summary>
''' <remarks></remarks>
Public Class SubTask
    Private _taskScheduler As ITaskScheduler
    Private _task As ITask
    Private _taskId As Integer
    Private _maxExecutionTime As TimeSpan
    Private _threadWatcher As Threading.Thread
    Private _threadTask As Threading.Thread
    Private _stopped As Boolean
    Private _startTime As DateTime
    Private _taskFailed As Boolean
    Private _taskException As Exception

    Sub New(ByVal iTask As ITask, ByVal iTaskId As Integer)
        _task = iTask
        _taskId = iTaskId
    End Sub

    Public Sub mStart(ByVal iTaskScheduler As ITaskScheduler)
        _taskScheduler = iTaskScheduler
        _threadWatcher = New Threading.Thread(AddressOf mStartTaskWatcher)
        _threadWatcher.IsBackground = True
        _threadWatcher.Priority = Threading.ThreadPriority.BelowNormal
        _threadWatcher.Start()
    End Sub

    Public Sub mStop()
        _stopped = True
        _task.mStopTask()
    End Sub

    ''' <summary>
    ''' Expects the watcher to have already created the task thread. Each thread gets 100 ms to end
    ''' before it is aborted.
    ''' </summary>
    Public Sub mStopImmidiate()
        _stopped = True
        If Not _threadTask.Join(100) Then
            _threadTask.Abort()
        End If
        If Not _threadWatcher.Join(100) Then
            _threadWatcher.Abort()
        End If
    End Sub

    ''' <summary>
    ''' True only while both threads exist and both are alive.
    ''' </summary>
    Public Function mIsRunning() As Boolean
        Return _threadWatcher IsNot Nothing AndAlso _
            _threadTask IsNot Nothing AndAlso _
            _threadWatcher.IsAlive AndAlso _
            _threadTask.IsAlive
    End Function

    Private Sub mStartTaskWatcher()
        _threadTask = New Threading.Thread(AddressOf mStartTask)
        _threadTask.IsBackground = True
        _threadTask.Priority = Threading.ThreadPriority.BelowNormal
        _threadTask.Start()

        ' The clock starts only after the task thread has been launched.
        _startTime = DateTime.Now

        'runnen totdat _maxExecutionTime of join true
        Do
            ' Checked about once per second, because the loop's Join waits up to 1000 ms.
            If DateTime.Now - _startTime > _maxExecutionTime Then
                mStop()
                If Not _threadTask.Join(5000) Then
                    _threadTask.Abort()
                End If
            End If
        Loop Until _threadTask.Join(1000)
        ' Runs on the watcher thread after the task thread ends, whether it finished normally,
        ' failed or was aborted.
        _taskScheduler.mSubTaskStopped(Me)
    End Sub

    Private Sub mStartTask()
        Try
            _task.mStartTask(Nothing)
        Catch ex As Exception
            mWrite(BRIGHT_Framework_Lib_Log.NEnums.EState.ERROR, ex)
            _taskException = ex
            _taskFailed = True
        End Try
    End Sub

#Region "Properties"
    Public Property pMaxExecutionTime As TimeSpan
        Get
            Return _maxExecutionTime
        End Get
        Set(ByVal value As TimeSpan)
            _maxExecutionTime = value
        End Set
    End Property

    Public ReadOnly Property pTaskId As Integer
        Get
            Return _taskId
        End Get
    End Property

    Public ReadOnly Property pTaskFailed As Boolean
        Get
            Return _taskFailed
        End Get
    End Property

    Public ReadOnly Property pTaskException As Exception
        Get
            Return _taskException
        End Get
    End Property
#End Region
End Class
End Namespace
