Imports System.ServiceModel
Imports BriroVia.NCompatibility.NVersion02.NBasic.NMonitor.NInterfaces
Imports BRIGHT_Framework_Lib_Log

Namespace NCompatibility.NVersion02.NBasic.NMonitor
    ''' <summary>
    ''' Keeps the callback channels of registered monitor clients and pushes each LogItem to all of
    ''' them, dropping clients whose channel has gone.
    ''' </summary>
    Public Class Service
        Implements IService
        '''<summary>
        ''' Represents the interface of the host server.
        ''' </summary>

        'Variables.
        Private _index As Index
        ''' <summary>
        ''' One list for all callers, because the host runs this service as a single instance.
        ''' </summary>
        Private _clients As System.Collections.Generic.IList(Of IClient) = New List(Of IClient)

        Public Sub New(ByVal iIndex As Index)
            _index = iIndex
        End Sub

        ''' <summary>
        ''' Must run inside a WCF call, since the caller's callback channel comes from
        ''' OperationContext.Current; a channel that is already registered gives False and is not
        ''' added twice.
        ''' </summary>
        Public Function mRegister() As Boolean Implements NBasic.NMonitor.IService.mRegister
            Dim vResult As Boolean = False
            Dim vClient As BriroVia.NCompatibility.NVersion02.NBasic.NMonitor.NInterfaces.IClient = OperationContext.Current.GetCallbackChannel(Of BriroVia.NCompatibility.NVersion02.NBasic.NMonitor.NInterfaces.IClient)()
            If Not (Me._clients.Contains(vClient)) Then
                Me._clients.Add(vClient)
                vResult = True
            End If
            Return vResult
        End Function

        ''' <summary>
        ''' Removes the calling client's callback channel; gives False when that channel was not
        ''' registered.
        ''' </summary>
        Public Function mUnRegister() As Boolean Implements NBasic.NMonitor.IService.mUnRegister
            Dim vResult As Boolean = False
            Dim vClient As BriroVia.NCompatibility.NVersion02.NBasic.NMonitor.NInterfaces.IClient = OperationContext.Current.GetCallbackChannel(Of BriroVia.NCompatibility.NVersion02.NBasic.NMonitor.NInterfaces.IClient)()
            If (Me._clients.Contains(vClient)) Then
                Me._clients.Remove(vClient)
                vResult = True
            End If
            Return vResult
        End Function

        ''' <summary>
        ''' Returns how many clients accepted the item, so 0 when none are registered or every send
        ''' failed.
        ''' </summary>
        Public Function mNotifyAll(iLogItem As BriroVia.NCompatibility.NVersion02.LogItem) As Int32
            Dim vResult As Int32 = 0
            ' Iterates over a copy, so removing a client inside the loop does not break the
            ' enumeration.
            For Each vClient As IClient In New List(Of IClient)(Me._clients)
                Try
                    vClient.mNotify(iLogItem)
                    vResult += 1
                Catch ex As Exception
                    Log.mWrite(BRIGHT_Framework_Lib_Log.NEnums.EState.FAILURE_SYSTEM, ex)
                    Dim vChannel As ICommunicationObject = TryCast(vClient, ICommunicationObject)
                    ' A failing client is removed only when its channel cannot be inspected or is
                    ' no longer Opened; an open channel that threw stays registered. Example: with
                    ' three clients and one closed channel the result is 2 and the list shrinks to
                    ' two.
                    If vChannel Is Nothing OrElse vChannel.State <> CommunicationState.Opened Then
                        Me._clients.Remove(vClient)
                    End If
                End Try
            Next
            Return vResult
        End Function

    End Class
End Namespace
