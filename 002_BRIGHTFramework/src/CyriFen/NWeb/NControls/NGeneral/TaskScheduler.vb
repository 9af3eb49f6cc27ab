Imports BRIGHT_Framework_Lib_Log
Imports System.Web.Hosting
Imports System.Net
Imports BRIGHT_Framework.NGeneral

Namespace BRIGHT_Framework.NWeb.NControls.NGeneral
  ''' <summary>
  ''' Registered with the hosting environment so that IIS calls Stop on shutdown.
  ''' </summary>
  Public MustInherit Class TaskScheduler
    Implements IRegisteredObject
    Implements ITaskScheduler

#Region " Fields "
    Private Const MAX_TASK_COUNT As Integer = 10
    Private Const WAIT_MAIN_LOOP As Integer = 5000
    Private Const WAIT_START As Integer = 5 * 1000

    'THREADS
    Private _schedulerThread As Threading.Thread

    'STATE
    Private _stopped As Boolean = False

    'COLLECTIONS
    Protected _subTasks As List(Of SubTask)
    Protected _taskLock As New Object

    Private _startLock As New Object
#End Region

    Public MustOverride Sub mSubTaskStopped(ByVal iSubTask As SubTask) Implements ITaskScheduler.mSubTaskStopped

#Region " Abstract "
    Protected MustOverride Function mGetNextTask() As SubTask
    Protected MustOverride Function mGetSiteAlias() As String
#End Region

    Public Sub New()
      _subTasks = New List(Of SubTask)()
    End Sub

    ''' <summary>
    ''' Registration comes first, so a shutdown during the start delay still reaches Stop.
    ''' </summary>
    Public Sub mStart()
      'Register
      HostingEnvironment.RegisterObject(Me)

      Dim liThread As New Threading.Thread(AddressOf mAsyncStart)
      liThread.IsBackground = True
      liThread.Priority = Threading.ThreadPriority.BelowNormal
      liThread.Start()
    End Sub

    Public Sub [Stop](ByVal iImmediate As Boolean) Implements IRegisteredObject.Stop
      'Tip: Set lock on start, zodat als de schuler stopt er geen nieuwe wordt gestart
      SyncLock _startLock
        _stopped = True

        If Not iImmediate Then
          'Wacht door totdat thread is gestopt.
          'Dit doen we zodat applicatie niet direct afsluit.
          'Geef bijv IIS extra tijd om bijv user_end af te ronden.
          If _schedulerThread Is Nothing OrElse _schedulerThread.Join(TimeSpan.FromSeconds(30)) Then
            'Ok
          Else
            Log.mWrite(NEnums.EState.warning, "Taakplanner kan niet binnen 30 seconde worden afgesloten.")
          End If
        Else
          '-- SCRIPT --
          Log.mWrite(NEnums.EState.warning, "IIS sluit direct het process af..")
          ' On an immediate stop the subtasks are stopped directly and the loop thread gets 50 ms
          ' before it is aborted.
          For Each lSubTask In _subTasks
            lSubTask.mStopImmidiate()
          Next
          _subTasks.Clear()

          If _schedulerThread IsNot Nothing AndAlso Not _schedulerThread.Join(50) Then
            Me._schedulerThread.Abort()
          End If
          '-- EIND SCRIPT --
        End If
      End SyncLock

      'BUGFIX: Update communicatie categorieen met taaksheduler ook worden afgesloten, / genomen of verstuurd worden.
      mDoWebRequest()
    End Sub

    Private Sub mMainSchedulerLoop()
      While True
        'Indien er niet genoeg taken draaien, voer nieuwe taken uit.
        SyncLock _subTasks
          'Cleanup
          _subTasks = (From lSubTask In _subTasks Where lSubTask.mIsRunning()).ToList
          ' At most one task is added per pass, one pass every 5 seconds; with 10 running, one
          ' more is still added.
          If _subTasks.Count <= MAX_TASK_COUNT Then
            Dim lSubTask As SubTask = Me.mGetNextTask
            If lSubTask IsNot Nothing Then
              _subTasks.Add(lSubTask)
              lSubTask.mStart(Me)
            End If
          End If
        End SyncLock

        'Check tijdens het runnen of de task scheduler gestopt moet worden..
        If _stopped Then
          mStopSubProcesses()
          Exit While
        End If

        'Sleep->Save on CPU
        Threading.Thread.Sleep(WAIT_MAIN_LOOP)
      End While

      '-- SCRIPT --
      'Alle sub-processens gestopt..
      HostingEnvironment.UnregisterObject(Me)
    End Sub

#Region " Async operation "
    Private Sub mAsyncStart()
      'Sleep to wait for other registered objects within the CMS to 'startup'
      Threading.Thread.Sleep(WAIT_START)

      SyncLock _startLock
        If _stopped = False Then
          ' The request runs on its own thread; this code does not wait for its response.
          mDoWebRequest()

          _schedulerThread = New Threading.Thread(AddressOf Me.mMainSchedulerLoop)
          Me._schedulerThread.IsBackground = True
          Me._schedulerThread.Priority = Threading.ThreadPriority.BelowNormal
          Me._schedulerThread.Start()
        Else
          'Unregister
          HostingEnvironment.UnregisterObject(Me)
        End If
      End SyncLock
    End Sub

    ''' <summary>
    ''' This wait has no timeout of its own; the 30 second join in Stop bounds a graceful shutdown.
    ''' </summary>
    Private Sub mStopSubProcesses()
      SyncLock _subTasks
        For Each liSubTask As SubTask In _subTasks
          liSubTask.mStop()
        Next
      End SyncLock

      'Waardoor sub-tasks hun acties kunnen uitvoeren.
      Threading.Thread.Sleep(1)

      While True
        SyncLock _subTasks
          'Cleanup
          _subTasks = (From lSubTask In _subTasks Where lSubTask.mIsRunning()).ToList
        End SyncLock
        ' Count = Nothing compares against 0.
        If _subTasks.Count = Nothing Then Exit While
        Threading.Thread.Sleep(100)
      End While
    End Sub

    Private Sub mDoWebRequest()
      Dim lcSiteAlias As String = mGetSiteAlias()
      mAsyncWebRequest(lcSiteAlias)
    End Sub

    ''' <summary>
    ''' iDbName carries the site alias, which becomes the first label of the host name.
    ''' </summary>
    Private Sub mAsyncWebRequest(ByVal iDbName As String)
      Dim liThread As New Threading.Thread(AddressOf mWebRequest)
      liThread.IsBackground = True
      liThread.Priority = Threading.ThreadPriority.BelowNormal
      liThread.Start(iDbName)
    End Sub
    Private Sub mWebRequest(ByVal iDbName As Object)
      ' Errors are ignored and the response is not read.
      Try
        'BUGFIX: Forceer dat in ieder geval lokaal SSL gebruikt wordt zodat redir niet de boel stuk maakt
        Dim lcUrl As String = "https://" & iDbName & ".portal.vendor.example/?start=1"
        Dim lResponse As WebResponse = WebRequest.Create(lcUrl).GetResponse
        lResponse.Close()
      Catch ex As Exception
        'Bewust leegLaten
      End Try
    End Sub
#End Region

#Region " Shortcuts "
    Public ReadOnly Property pStoppedYN As Boolean
      Get
        Return _stopped
      End Get
    End Property

    ''' <summary>
    ''' False until the delayed start has created the loop thread.
    ''' </summary>
    Public ReadOnly Property pThreadRunningYN As Boolean
      Get
        Return _schedulerThread IsNot Nothing AndAlso _schedulerThread.IsAlive
      End Get
    End Property
#End Region
  End Class
End Namespace
