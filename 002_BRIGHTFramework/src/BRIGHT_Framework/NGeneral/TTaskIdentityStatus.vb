Namespace BRIGHT_Framework.NGeneral
  ''' <summary>
  ''' Values are explicit, and none equals 0, so an unassigned ETaskStatus matches no member.
  ''' </summary>
  Public Enum ETaskStatus
    CREATED = 1
    INPROGRESS = 2

    FINISHED = 10
    ''' <summary>
    ''' Bracketed because Error is a keyword; it is the only negative value.
    ''' </summary>
    [ERROR] = -1
  End Enum

  ''' <summary>
  ''' A read-only status snapshot, as returned by ITaskIdentity.mGetTaskIdentity.
  ''' </summary>
  Public Interface ITaskIdentityStatus
    ReadOnly Property pIdentity As String
    ReadOnly Property pStatus As ETaskStatus
    ReadOnly Property pNotifierEnabledYN As Boolean
    ReadOnly Property pMessage As String
  End Interface

  Public Interface ITaskIdentity
    Function mGetTaskIdentity(tObject As Object) As ITaskIdentityStatus
  End Interface

  Public Interface ITaskScheduler
    Sub mSubTaskStopped(ByVal iSubTask As SubTask)
  End Interface

  Public Interface ITask
    ''' <summary>
    ''' The notifier is optional and defaults to Nothing, so implementations must handle running
    ''' without one.
    ''' </summary>
    Sub mStartTask(Optional iTaskClientNotifier As ITaskClientNotifier = Nothing)
    Sub mStopTask()
  End Interface

  Public Interface ITaskWithArguments
    Function mStartTask(ByVal iArguments As Dictionary(Of String, String)) As Boolean
    Sub mStopTask()
  End Interface

  Public Interface ITaskClientNotifier
    ''' <summary>
    ''' Generic per call, so one notifier can report on any model type along with its status and
    ''' message.
    ''' </summary>
    Sub mNotifyClient(Of TModel)(ByVal iObject As TModel, ByVal iStatus As ETaskStatus, iMessage As String)
  End Interface
End Namespace
