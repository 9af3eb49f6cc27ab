Imports System.ServiceModel
Imports PeltaTix
Imports PeltaTix.NCommunication.NService

Namespace Client
    ''' <summary>
    ''' The part of the server's Index contract these tests answer, under the same wire names.
    ''' </summary>
    <ServiceContract(Name:="IIndex", Namespace:="http://tempuri.org/")>
    Public Interface IFakeIndex
        ''' <summary>
        ''' Each operation takes one request object and returns its matching response type, and
        ''' FakeIndex answers all nine through mAnswer.
        ''' </summary>
        <OperationContract()> Function mSessionOpen(iRequest As SessionOpen_Request) As SessionOpen_Response
        <OperationContract()> Function mSessionClose(iRequest As SessionClose_Request) As SessionClose_Response
        <OperationContract()> Function mIsAvailable(iRequest As IsAvailable_Request) As IsAvailable_Response
        <OperationContract()> Function mAgentGetAbout(iRequest As AgentGetAbout_Request) As AgentGetAbout_Response
        <OperationContract()> Function mAgentGetClients(iRequest As AgentGetClients_Request) As AgentGetClients_Response
        <OperationContract()> Function mAgentGetRequests(iRequest As AgentGetRequests_Request) As AgentGetRequests_Response
        <OperationContract()> Function mFileToServer(iRequest As FileToServer_Request) As FileToServer_Response
        <OperationContract()> Function mFileInfo(iRequest As FileInfo_Request) As FileInfo_Response
        <OperationContract()> Function mDatabaseExecute(iRequest As DatabaseExecute_Request) As DatabaseExecute_Response
    End Interface

    ''' <summary>
    ''' Records each call as "operation:session" and answers OK, or FAILED for the operations in
    ''' pFailing.
    ''' </summary>
    <ServiceBehavior(InstanceContextMode:=InstanceContextMode.Single, ConcurrencyMode:=ConcurrencyMode.Single)>
    Public Class FakeIndex
        Implements IFakeIndex

        ''' <summary>
        ''' mAnswer fills this in arrival order with entries such as "GetAbout:S1". A call made
        ''' before any session exists has nothing after the colon, and the expected call lists rely
        ''' on that.
        ''' </summary>
        Public pCalls As New List(Of String)
        ''' <summary>
        ''' Holds names as mAnswer records them, such as "GetAbout", not the method names. A listed
        ''' operation answers FAILED, but its other fields are still filled in afterwards.
        ''' </summary>
        Public pFailing As New List(Of String)
        ''' <summary>
        ''' mFileInfo reports this length. It stays zero unless a test sets it.
        ''' </summary>
        Public pStoredLength As Integer
        ''' <summary>
        ''' Keeps the actions of the latest DatabaseExecute request so a test can inspect what the
        ''' client sent.
        ''' </summary>
        Public pActions As DatabaseExecute_Request_BaseAction()
        ''' <summary>
        ''' Counts session opens, failed ones included. Each test builds its own FakeIndex, so
        ''' numbering starts again at S1 in every test.
        ''' </summary>
        Private _sessions As Integer

        ''' <summary>
        ''' Every operation goes through this step: it logs the call, then builds a T with only its
        ''' state set, and callers add the operation's own fields after it returns.
        ''' </summary>
        Private Function mAnswer(Of T As {Response, New})(iName As String, iRequest As Request) As T
            pCalls.Add(iName & ":" & iRequest.pSessionGUID)
            Return New T With {.pState = If(pFailing.Contains(iName), EResponseState.FAILED, EResponseState.OK)}
        End Function

        ''' <summary>
        ''' The counter rises after logging, so a test's first open answers S1 and the reopen after
        ''' a disconnect answers S2.
        ''' </summary>
        Public Function mSessionOpen(iRequest As SessionOpen_Request) As SessionOpen_Response Implements IFakeIndex.mSessionOpen
            Dim lResponse = mAnswer(Of SessionOpen_Response)("SessionOpen", iRequest)
            _sessions += 1
            lResponse.pSessionGUID = "S" & _sessions
            lResponse.pClientGUID = "SERVER-CLIENT"
            Return lResponse
        End Function
        Public Function mSessionClose(iRequest As SessionClose_Request) As SessionClose_Response Implements IFakeIndex.mSessionClose
            Return mAnswer(Of SessionClose_Response)("SessionClose", iRequest)
        End Function
        Public Function mIsAvailable(iRequest As IsAvailable_Request) As IsAvailable_Response Implements IFakeIndex.mIsAvailable
            Return mAnswer(Of IsAvailable_Response)("IsAvailable", iRequest)
        End Function
        Public Function mAgentGetAbout(iRequest As AgentGetAbout_Request) As AgentGetAbout_Response Implements IFakeIndex.mAgentGetAbout
            Dim lResponse = mAnswer(Of AgentGetAbout_Response)("GetAbout", iRequest)
            lResponse.pVersion = "1.2.3"
            Return lResponse
        End Function
        Public Function mAgentGetClients(iRequest As AgentGetClients_Request) As AgentGetClients_Response Implements IFakeIndex.mAgentGetClients
            Dim lResponse = mAnswer(Of AgentGetClients_Response)("GetClients", iRequest)
            lResponse.pClients = {New AgentGetClients_Response_Client With {.pGuid = "C1"}}
            Return lResponse
        End Function
        Public Function mAgentGetRequests(iRequest As AgentGetRequests_Request) As AgentGetRequests_Response Implements IFakeIndex.mAgentGetRequests
            Dim lResponse = mAnswer(Of AgentGetRequests_Response)("GetRequests", iRequest)
            lResponse.pRequests = {}
            Return lResponse
        End Function
        Public Function mFileToServer(iRequest As FileToServer_Request) As FileToServer_Response Implements IFakeIndex.mFileToServer
            Return mAnswer(Of FileToServer_Response)("FileToServer", iRequest)
        End Function
        Public Function mFileInfo(iRequest As FileInfo_Request) As FileInfo_Response Implements IFakeIndex.mFileInfo
            Dim lResponse = mAnswer(Of FileInfo_Response)("FileInfo", iRequest)
            lResponse.pFileLength = pStoredLength
            Return lResponse
        End Function
        Public Function mDatabaseExecute(iRequest As DatabaseExecute_Request) As DatabaseExecute_Response Implements IFakeIndex.mDatabaseExecute
            Dim lResponse = mAnswer(Of DatabaseExecute_Response)("DatabaseExecute", iRequest)
            pActions = iRequest.pActions
            ' Echoes one response action per request action, with the same id and a record count
            ' of 1. Each is cast to the base type so the array matches the response's element
            ' type.
            lResponse.pActions = (From q In iRequest.pActions Select CType(New DatabaseExecute_Response_ActionTableToClient With {.pActionId = q.pActionId, .pNumberOfRecords = 1}, DatabaseExecute_Response_BaseAction)).ToArray
            Return lResponse
        End Function
    End Class

    ''' <summary>
    ''' Client's rules against a fake Index on 127.0.0.1:5302, reached without SSL through the
    ''' library's Settings.ini.
    ''' </summary>
    <Collection("Client hosts")>
    Public Class ClientTests
        Implements IDisposable

        ''' <summary>
        ''' The host below serves this very instance, so the tests read and change the fake's lists
        ''' directly.
        ''' </summary>
        Private ReadOnly _fake As New FakeIndex
        Private ReadOnly _host As ServiceHost
        Private ReadOnly _client As NCommunication.Client

        ''' <summary>
        ''' mUseHttp runs first so the SslEnabled value is in place before the host opens or the
        ''' client is built.
        ''' </summary>
        Public Sub New()
            mUseHttp()
            _host = New ServiceHost(_fake, New Uri("http://127.0.0.1:5302/"))
            ' An empty relative address puts the endpoint at the base URI, over a plain HTTP
            ' binding.
            _host.AddServiceEndpoint(GetType(IFakeIndex), New BasicHttpBinding, "")
            _host.Open()
            ' No call goes out here; the tests show the session is opened by the first call that
            ' needs one.
            _client = New NCommunication.Client("127.0.0.1", 5302, "user", "password", "CLIENT", "dealer", "license", "product", "1.0")
        End Sub

        ''' <summary>
        ''' The library reads SslEnabled from Settings.ini beside it, the file the server in this
        ''' process applies and deletes on its first start; so the server starts first.
        ''' </summary>
        Friend Shared Sub mUseHttp()
            ' This is Friend and Shared so ServerTests can run it before hosting the real Index.
            Dim lSettings = BriroVia.NApplication.Memory.pSettings
            BRIGHT_Framework_Lib_Ini.Ini.mSet(IO.Path.Combine(BRIGHT_Framework.BS_Tools.BS_System.Application.pCurrentFolder, "Settings.ini"), "BRIGHT-NET-Library", "SslEnabled", "false")
        End Sub

        ''' <summary>
        ''' Closing the host frees the port, so the next test's constructor can open it again.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            _host.Close()
        End Sub

        <Fact>
        Public Sub SessionOpensOnFirstCallAndIsRenewedAfterDisconnect()
            ' IsAvailable needs no session: it returns True, leaves the client unconnected and is
            ' logged with an empty session part.
            Assert.True(_client.mIsAvailable())
            Assert.False(_client.pIsConnected)

            ' GetAbout is the first call that needs a session, so S1 is opened before it, and
            ' pClientGUID is taken from that open's answer.
            Assert.Equal("1.2.3", _client.mGetAbout().pVersion)
            Assert.Equal("SERVER-CLIENT", _client.pClientGUID)
            ' The first disconnect closes S1 and returns True. The second has no session to close,
            ' returns False and sends nothing, as the call log holds only one SessionClose.
            Assert.True(_client.mDisconnect())
            Assert.False(_client.mDisconnect())
            Assert.Equal("C1", _client.mGetClients().Single.pGuid)

            ' The expected order is the unsessioned IsAvailable, open S1, GetAbout, close S1, a
            ' fresh open giving S2, then GetClients on S2.
            Assert.Equal({"IsAvailable:", "SessionOpen:", "GetAbout:S1", "SessionClose:S1", "SessionOpen:", "GetClients:S2"}, _fake.pCalls)
        End Sub

        <Fact>
        Public Sub FailedAnswersGiveFalseNothingOrAnEmptyList()
            ' SessionOpen stays off this list, so the session still opens and only the listed
            ' operations fail.
            _fake.pFailing.AddRange({"GetAbout", "GetClients", "GetRequests", "DatabaseExecute", "SessionClose", "FileToServer"})
            Assert.Null(_client.mGetAbout())
            Assert.Empty(_client.mGetClients())
            Assert.Null(_client.mGetRequests(Nothing))
            Assert.Null(_client.mDatabaseExecute("db", "u", "p", New List(Of DatabaseExecute_Request_BaseAction)))
            Assert.False(_client.mFileToServer("a.txt", {1, 2}))
            ' A failed SessionClose returns False and, as the next line checks, leaves the client
            ' connected.
            Assert.False(_client.mDisconnect())
            Assert.True(_client.pIsConnected)

            ' A failed session open sends nothing further.
            Dim lClient As New NCommunication.Client("127.0.0.1", 5302, "user", "wrong", Nothing, "dealer", "license", "product", "1.0")
            ' SessionOpen only starts failing after the first client is done, and the log is
            ' cleared, so the expected list below holds only the second client's attempts.
            _fake.pFailing.Add("SessionOpen")
            _fake.pCalls.Clear()
            Assert.False(lClient.mConnect())
            Assert.Empty(lClient.mGetClients())
            ' mConnect and mGetClients each try to open a session once. Neither attempt is
            ' followed by a GetClients call.
            Assert.Equal({"SessionOpen:", "SessionOpen:"}, _fake.pCalls)
        End Sub

        <Fact>
        Public Sub FileToServerChecksTheStoredLength()
            ' With a stored length of 2, only the two-byte upload is reported True. The upload's
            ' result therefore follows the length the fake reports back.
            _fake.pStoredLength = 2
            Assert.False(_client.mFileToServer("a.txt", {1, 2, 3}))
            Assert.True(_client.mFileToServer("a.txt", {1, 2}))
        End Sub

        <Fact>
        Public Sub DatabaseExecuteSendsItsActions()
            ' A fresh id per run makes the echoed id in the result prove it belongs to this
            ' request.
            Dim lAction As New DatabaseExecute_Request_ActionTableToClient With {.pActionId = Guid.NewGuid, .pActionType = EActionType.TABLE_TO_CLIENT, .pTableName = "Items"}

            Dim lResult = _client.mDatabaseExecute("db", "u", "p", New List(Of DatabaseExecute_Request_BaseAction) From {lAction})

            ' The fake saw the action with its table name intact.
            Assert.Equal("Items", DirectCast(_fake.pActions.Single, DatabaseExecute_Request_ActionTableToClient).pTableName)
            ' The response action carries the same id back.
            Assert.Equal(lAction.pActionId, DirectCast(lResult.Single, DatabaseExecute_Response_ActionTableToClient).pActionId)
        End Sub

    End Class
End Namespace

Namespace Client
    ''' <summary>
    ''' Sharing this collection with ClientTests makes the test framework run the two classes one
    ''' after another, not in parallel, since both write Settings.ini.
    ''' </summary>
    <Collection("Client hosts")>
    Public Class ServerTests

        ''' <summary>
        ''' The library against the server's own Index, hosted on 127.0.0.1:5303 as the server hosts it.
        ''' </summary>
        <Fact>
        Public Sub ClientTalksToTheServersIndex()
            ClientTests.mUseHttp()
            ' The real Index is hosted here. The next line switches its service behaviour to
            ' single instance mode, so this one object serves every call.
            Dim lHost As New ServiceHost(New BriroVia.Index, New Uri("http://127.0.0.1:5303/"))
            lHost.Description.Behaviors.Find(Of ServiceBehaviorAttribute)().InstanceContextMode = InstanceContextMode.Single
            ' The endpoint gets the server's RequestInspector as well, matching how the server
            ' hosts Index.
            lHost.AddServiceEndpoint(GetType(BriroVia.IIndex), New BasicHttpBinding, "").Behaviors.Add(New BriroVia.NApplication.RequestInspector())
            lHost.Open()
            Try
                Dim lSettings = BriroVia.NApplication.Memory.pSettings
                ' Credentials come from the server's own settings, so the real Index accepts the
                ' session. The fifth argument is Nothing, and pClientGUID is later looked up in
                ' the server's client list.
                Dim lClient As New NCommunication.Client("127.0.0.1", 5303, lSettings.pHostingUsername, lSettings.pHostingPassword, Nothing, "Dealer", "Licence", "ClientTests", "1.0")
                Assert.True(lClient.mConnect())
                ' The version must equal the Index assembly's, which shows the answer comes from
                ' the real server code.
                Assert.Equal(GetType(BriroVia.Index).Assembly.GetName.Version.ToString, lClient.mGetAbout().pVersion)
                Assert.Contains(lClient.mGetClients(), Function(q) q.pGuid = lClient.pClientGUID AndAlso q.pProduct = "ClientTests")
                Assert.Contains(lClient.mGetRequests(Nothing), Function(q) q.pAction = ERequestAction.AgentGetAbout)
                Assert.True(lClient.mDisconnect())
            Finally
                ' Finally closes the host even when an assert fails, so the port is not left
                ' bound.
                lHost.Close()
            End Try
        End Sub

    End Class
End Namespace
