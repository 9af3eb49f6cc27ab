' Answers an agent's request for recorded requests, all read from the application's in-memory
' collections. The handler loads every client and session, then only the requests that match the
' caller's filter, and hands all three lists to the response. The response constructor joins each
' request to its session, and that session to its client, and copies the fields into flat response
' items. The filter works in one of two ways. If a starting serial number is given, it selects
' requests by serial number. If not, it selects requests made after the calling session was
' created.
Imports System.Runtime.Serialization
Imports BriroVia.NGeneral.NModels
Imports BriroVia.NActions.NAgentGetRequests.NModels.NResponse
Imports BriroVia.NGeneral.NEnums
Imports BriroVia.NData.NModels

Namespace NActions.NAgentGetRequests

#Region "Class - Handler"
    Public Class Handler
        Inherits Handler(Of NModels.Request, NModels.Response)

#Region "Constructors"
        Public Sub New(ByVal iIndex As Index)
            MyBase.New(iIndex, NData.NEnums.ERequestAction.AGENT_GETREQUESTS, True)
        End Sub
#End Region

#Region "Methods - Overrides"
        Protected Overrides Function mGetResponse(ByVal iRequest As NGeneral.NModels.Request) As NGeneral.NModels.Response
            mValidate(iRequest)
            ' Clients and sessions are loaded in full, not filtered, so the response constructor
            ' can find the session and client of any request that is returned.
            Dim _clients As IList(Of NData.NModels.Client) = mGetClients()
            Dim _sessions As IList(Of NData.NModels.Session) = mGetSessions()
            Dim _requests As List(Of NData.NModels.Request) = mGetRequests(iRequest)
            Return New NModels.Response(_clients, _sessions, _requests)
        End Function
#End Region

#Region "Methods"
        Private Sub mValidate(ByVal iRequest As NModels.Request)

        End Sub

        Private Function mGetClients() As IList(Of NData.NModels.Client)
            Return NApplication.Memory.pCollections.pClient.mGetAll()
        End Function

        Private Function mGetSessions() As IList(Of NData.NModels.Session)
            Return NApplication.Memory.pCollections.pSession.mGetAll()
        End Function

        ''' <summary>
        ''' Returns a list or throws; it never returns Nothing. An empty list is a valid result when
        ''' nothing matches.
        ''' </summary>
        Private Function mGetRequests(ByVal iRequest As NModels.Request) As List(Of NData.NModels.Request)

            Dim _requests As List(Of NData.NModels.Request) = Nothing

            ' Serial mode keeps only serials strictly greater than the one given: with
            ' pFromSerialno = 5, requests 6, 7 and later come back and 5 itself does not.
            If iRequest.pFromSerialno IsNot Nothing Then
                _requests = (From _Request As NData.NModels.Request In NApplication.Memory.pCollections.pRequest.mGetAll
                             Where _Request.pSerialno > iRequest.pFromSerialno.Value
                             Select _Request).ToList
            End If

            ' Without a serial, the cut-off is the creation time of the session named by
            ' pSessionGUID, and only requests dated strictly after it are kept.
            If iRequest.pFromSerialno Is Nothing Then
                Dim _Session As NData.NModels.Session = NApplication.Memory.pCollections.pSession.mGet(iRequest.pSessionGUID)
                ' If no session matches the GUID, _dateTime stays Nothing, no query runs, and the
                ' exception below fires.
                Dim _dateTime As Date? = If(_Session Is Nothing, CType(Nothing, Date?), _Session.pCreationDateTime)
                If _dateTime IsNot Nothing Then
                    _requests = (From _Request As NData.NModels.Request In NApplication.Memory.pCollections.pRequest.mGetAll
                                 Where _dateTime.Value < _Request.pDateTime
                                 Select _Request).ToList
                End If
            End If

            If _requests Is Nothing Then Throw New Exception("Failed loading requests")

            Return _requests

        End Function
#End Region

    End Class
#End Region

End Namespace

Namespace NActions.NAgentGetRequests.NModels

#Region "Class - Request"
    <DataContract(Name:="AgentGetRequests_Request")> _
    Public Class Request
        Inherits NGeneral.NModels.Request

#Region "Properties"
        ''' <summary>
        ''' Nothing selects the session-time filter in the handler; any value selects the serial
        ''' filter.
        ''' </summary>
        <DataMember()> Public Property pFromSerialno As Integer?
#End Region

    End Class
#End Region

#Region "Class - Response"
    <DataContract(Name:="AgentGetRequests_Response")> _
    Public Class Response
        Inherits NGeneral.NModels.Response

#Region "Constructors"
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Expects every request's session GUID to match an entry in iSessions, and that session's
        ''' client GUID to match one in iClients, because the matched objects supply the GUIDs
        ''' copied below.
        ''' </summary>
        Public Sub New(ByVal iClients As IList(Of NData.NModels.Client),
                       ByVal iSessions As IList(Of NData.NModels.Session),
                       ByVal iRequests As List(Of NData.NModels.Request))

            MyBase.New(EResponseState.OK)

            ' Output order follows iRequests; each input request yields exactly one item.
            Me.pRequests = New List(Of NResponse.Request)
            For Each _Request As NData.NModels.Request In iRequests
                Dim _session As NData.NModels.Session = (From _SessionItem As NData.NModels.Session In iSessions
                                                         Where _SessionItem.pGuid = _Request.pSessionGuid).FirstOrDefault
                Dim _client As NData.NModels.Client = (From _ClientItem In iClients
                                                       Where _ClientItem.pGuid = _session.pClientGuid).FirstOrDefault
                Dim _Object As NResponse.Request = New NResponse.Request
                _Object.pGUID = _Request.pGuid
                _Object.pClientGUID = _client.pGuid
                _Object.pSessionGUID = _session.pGuid
                _Object.pAction = _Request.pAction
                _Object.pComment = _Request.pComment
                _Object.pDateTime = _Request.pDateTime
                _Object.pSerialno = _Request.pSerialno
                Me.pRequests.Add(_Object)
            Next
        End Sub
#End Region

#Region "Properties"
        <DataMember()> Public Property pRequests As List(Of NResponse.Request)
#End Region

    End Class
#End Region

End Namespace

Namespace NActions.NAgentGetRequests.NModels.NResponse

#Region "Class - Request"
    <DataContract(Name:="AgentGetRequests_Response_Request")> _
    Public Class Request

#Region "Properties"
        ''' <summary>
        ''' These two GUIDs have no DataMember attribute, so the data contract serializer leaves
        ''' them out and only the five marked members reach the caller.
        ''' </summary>
        Public Property pClientGUID As String
        Public Property pSessionGUID As String
        <DataMember()> Public Property pGUID As String
        <DataMember()> Public Property pAction As NData.NEnums.ERequestAction
        <DataMember()> Public Property pDateTime As Date
        <DataMember()> Public Property pComment As String
        <DataMember()> Public Property pSerialno As Integer
#End Region

    End Class
#End Region

End Namespace
