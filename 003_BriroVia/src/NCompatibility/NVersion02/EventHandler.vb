Imports BriroVia.NCompatibility.NVersion02.NBasic.NMonitor.NInterfaces

Namespace NCompatibility.NVersion02
    ''' <summary>
    ''' Wraps the monitor service so callers can turn a state plus a message or an exception into a
    ''' LogItem and push it to every registered monitor client with one call.
    ''' </summary>
    Public Class EventHandler

        ''' <summary>
        ''' Kept as the concrete Service type because mNotifyAll exists only there; when it is
        ''' Nothing, both mPost overloads build the LogItem and then drop it silently.
        ''' </summary>
        Private _monitorService As BriroVia.NCompatibility.NVersion02.NBasic.NMonitor.Service

        Public Sub New(ByRef iMonitorService As BriroVia.NCompatibility.NVersion02.NBasic.NMonitor.IService)
            ' DirectCast throws InvalidCastException if the given IService is not a Service; a
            ' Nothing argument passes through as Nothing without error.
            _monitorService = DirectCast(iMonitorService, BriroVia.NCompatibility.NVersion02.NBasic.NMonitor.Service)
        End Sub

        '''<summary>
        ''' Benachrichtigt alle Monitor clients.
        ''' </summary>
        Public Sub mPost(ByVal iState As LogItem.EStates, ByVal iMessage As String, Optional ByVal iObject As Object = Nothing)
            'Event erstellen
            Dim vLogItem As LogItem = New LogItem(iState, iMessage, iObject)
            'Notifiy alle clients.
            If Not Me._monitorService Is Nothing Then Me._monitorService.mNotifyAll(vLogItem)
        End Sub

        '''<summary>
        ''' Benachrichtigt alle Monitor clients.
        ''' </summary>
        Public Sub mPost(ByVal iState As LogItem.EStates, ByVal iException As Exception, Optional ByVal iObject As Object = Nothing)
            'Event erstellen
            Dim vLogItem As LogItem = New LogItem(iState, iException, iObject)
            'Notifiy alle clients.
            If Not Me._monitorService Is Nothing Then Me._monitorService.mNotifyAll(vLogItem)
        End Sub

    End Class
End Namespace
