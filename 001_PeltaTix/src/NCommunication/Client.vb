' Wraps a remote service in a client object that opens a session, keeps its GUID, and sends
' requests for device, template, settings, file and database operations. Each public operation
' asks the shared Connection for a fresh service client, passing the four current timeout values.
' It fills a request with the stored username, password and usually the session GUID, calls one
' service method, and disposes the client when the Using block ends. Calls that need a session get
' the GUID through mGetSessionGUID, which opens a session on demand via mConnect, so callers may
' skip mConnect. Inside the operation methods, exceptions are logged and swallowed, and a response
' counts as success only when its state is OK.
Imports BRIGHT_Framework
Imports BRIGHT_Framework_Lib_Log
Imports PeltaTix.NCommunication.NService

Namespace NCommunication
    ''' <summary>
    ''' One instance holds the credentials, the client identity and at most one session GUID. Every
    ''' request method reads these fields, so they are the state shared across all calls.
    ''' </summary>
    Public Class Client

        ''' <summary>
        ''' Raised with the new session GUID after each successful mConnect, including the ones
        ''' mGetSessionGUID triggers when a call finds no session. Handlers run after the service
        ''' client used for the open has been disposed.
        ''' </summary>
        Public Event SessionOpen(iSessionGUID As String)

        ''' <summary>
        ''' Sent with every request, next to the session GUID where one is used, so the server gets
        ''' the credentials on each call and not only when the session opens.
        ''' </summary>
        Private _credentialsUsername As String
        Private _credentialsPassword As String
        ''' <summary>
        ''' Starts as the constructor argument, but each successful session open replaces it with
        ''' the GUID the server returns, so pClientGUID can change after connecting.
        ''' </summary>
        Private _clientGUID As String
        ''' <summary>
        ''' This field and the three below it are sent only in the session-open request built by
        ''' mConnect.
        ''' </summary>
        Private _clientDealer As String
        Private _clientLicense As String
        Private _clientProduct As String
        Private _clientVersion As String

        ''' <summary>
        ''' All four stay Nothing until set through the properties. They are handed to mGetService
        ''' on every call, so a change takes effect from the next request.
        ''' </summary>
        Private _timeoutOpen As Nullable(Of Integer)
        Private _timeoutReceive As Nullable(Of Integer)
        Private _timeoutSend As Nullable(Of Integer)
        Private _timeoutClose As Nullable(Of Integer)

        ''' <summary>
        ''' Nothing means no session is held. mConnect sets it, only a successful mDisconnect clears
        ''' it, and pIsConnected and mGetSessionGUID both test it.
        ''' </summary>
        Private _sessionGUID As String

        ''' <summary>
        ''' Created once and reused. Each operation asks it for a new disposable service client
        ''' instead of keeping one open between calls.
        ''' </summary>
        Private _connection As Connection

        ''' <summary>
        ''' Only stores the values and builds the Connection. No session is opened here, so one
        ''' exists only after mConnect or after the first operation that needs it.
        ''' </summary>
        Public Sub New(iServerAddress As String, iServerPort As Integer,
                       iCredentialsUsername As String, iCredentialsPassword As String,
                       iClientGUID As String, iClientDealer As String, iClientLicense As String, iClientProduct As String, iClientVersion As String)
            _credentialsUsername = iCredentialsUsername
            _credentialsPassword = iCredentialsPassword
            _clientGUID = iClientGUID
            _clientDealer = iClientDealer
            _clientLicense = iClientLicense
            _clientProduct = iClientProduct
            _clientVersion = iClientVersion

            _connection = New Connection(iServerAddress, iServerPort)
        End Sub

        ''' <summary>
        ''' Opens a new session with the stored credentials and client identity, and returns True
        ''' only when the server answers OK. It does not check for an existing session, so calling
        ''' it again replaces _sessionGUID with a fresh one.
        ''' </summary>
        Public Function mConnect() As Boolean
            Dim lResult As Boolean = False

            Try
                ' The Using block disposes the service client even when the service call throws.
                Using lClient As IndexClient = _connection.mGetService(_timeoutOpen, _timeoutReceive, _timeoutSend, _timeoutClose)

                    'Create request
                    Dim lSessionOpen_Request As New SessionOpen_Request
                    lSessionOpen_Request.pCredentialsUsername = _credentialsUsername
                    lSessionOpen_Request.pCredentialsPassword = _credentialsPassword
                    lSessionOpen_Request.pClientGUID = _clientGUID
                    lSessionOpen_Request.pClientDealer = _clientDealer
                    lSessionOpen_Request.pClientLicense = _clientLicense
                    lSessionOpen_Request.pClientProduct = _clientProduct
                    lSessionOpen_Request.pClientVersion = _clientVersion

                    Dim lSessionOpen_Response = lClient.mSessionOpen(lSessionOpen_Request)
                    ' On any non-OK state, the stored session and client GUIDs stay unchanged and
                    ' the method returns False.
                    If lSessionOpen_Response.pState = EResponseState.OK Then
                        _sessionGUID = lSessionOpen_Response.pSessionGUID
                        ' The server's client GUID overwrites the local one, and pClientGUID
                        ' exposes it from then on.
                        _clientGUID = lSessionOpen_Response.pClientGUID
                        lResult = True
                    End If
                End Using

                ' The event is raised outside the Using block, after the client is disposed. If a
                ' handler throws, the Catch below logs it, but lResult is already True, so the
                ' method still reports success.
                If lResult = True Then
                    RaiseEvent SessionOpen(_sessionGUID)
                End If
            Catch ex As Exception
                ' The caller sees only False. The exception details go to the log alone.
                Log.mWrite(NEnums.EState.ERROR, ex)
            End Try

            Return lResult
        End Function

#Region "Agent: Client"

        ''' <summary>
        ''' Asks the server to delete the print device with the given GUID and returns True only on
        ''' an OK response. If mGetSessionGUID cannot open a session, its exception lands in the
        ''' Catch and the method returns False.
        ''' </summary>
        Public Function mDeletePrintDevice(iPrintDeviceGuid As String) As Boolean
            Dim lResult As Boolean = False

            Try
                Using lClient As IndexClient = _connection.mGetService(_timeoutOpen, _timeoutReceive, _timeoutSend, _timeoutClose)

                    'Create request
                    Dim l_Request As New AgentDeletePrintDevice_Request
                    l_Request.pCredentialsUsername = _credentialsUsername
                    l_Request.pCredentialsPassword = _credentialsPassword
                    ' The service client above is already open when this runs. If no session
                    ' exists, mConnect obtains and disposes a second client of its own before this
                    ' request is sent.
                    l_Request.pSessionGUID = mGetSessionGUID()

                    l_Request.pPrintDeviceGuid = iPrintDeviceGuid

                    Dim l_Response = lClient.mAgentDeletePrintDevice(l_Request)
                    If l_Response.pState = EResponseState.OK Then
                        lResult = True
                    End If
                End Using
            Catch ex As Exception
                Log.mWrite(NEnums.EState.ERROR, ex)
            End Try

            Return lResult
        End Function

        ''' <summary>
        ''' Same pattern as mDeletePrintDevice, but for the print template with the given GUID.
        ''' </summary>
        Public Function mDeletePrintTemplate(iPrintTemplateGuid As String) As Boolean
            Dim lResult As Boolean = False

            Try
                Using lClient As IndexClient = _connection.mGetService(_timeoutOpen, _timeoutReceive, _timeoutSend, _timeoutClose)

                    'Create request
                    Dim l_Request As New AgentDeletePrintTemplate_Request
                    l_Request.pCredentialsUsername = _credentialsUsername
                    l_Request.pCredentialsPassword = _credentialsPassword
                    l_Request.pSessionGUID = mGetSessionGUID()

                    l_Request.pPrintTemplateGuid = iPrintTemplateGuid

                    Dim l_Response = lClient.mAgentDeletePrintTemplate(l_Request)
                    If l_Response.pState = EResponseState.OK Then
                        lResult = True
                    End If
                End Using
            Catch ex As Exception
                Log.mWrite(NEnums.EState.ERROR, ex)
            End Try

            Return lResult
        End Function

        ''' <summary>
        ''' Same pattern as mDeletePrintDevice, but for the weigh device with the given GUID.
        ''' </summary>
        Public Function mDeleteWeighDevice(iWeighDeviceGuid As String) As Boolean
            Dim lResult As Boolean = False

            Try
                Using lClient As IndexClient = _connection.mGetService(_timeoutOpen, _timeoutReceive, _timeoutSend, _timeoutClose)

                    'Create request
                    Dim l_Request As New AgentDeleteWeighDevice_Request
                    l_Request.pCredentialsUsername = _credentialsUsername
                    l_Request.pCredentialsPassword = _credentialsPassword
                    l_Request.pSessionGUID = mGetSessionGUID()

                    l_Request.pWeighDeviceGuid = iWeighDeviceGuid

                    Dim l_Response = lClient.mAgentDeleteWeighDevice(l_Request)
                    If l_Response.pState = EResponseState.OK Then
                        lResult = True
                    End If
                End Using
            Catch ex As Exception
                Log.mWrite(NEnums.EState.ERROR, ex)
            End Try

            Return lResult
        End Function

        ''' <summary>
        ''' Returns the whole response object on OK, and Nothing on a non-OK state or an exception,
        ''' so callers must test for Nothing before reading it.
        ''' </summary>
        Public Function mGetAbout() As AgentGetAbout_Response
            Dim lResult As AgentGetAbout_Response = Nothing

            Try
                Using lClient As IndexClient = _connection.mGetService(_timeoutOpen, _timeoutReceive, _timeoutSend, _timeoutClose)

                    'Create request
                    Dim lGetAbout_Request As New AgentGetAbout_Request
                    lGetAbout_Request.pCredentialsUsername = _credentialsUsername
                    lGetAbout_Request.pCredentialsPassword = _credentialsPassword
                    lGetAbout_Request.pSessionGUID = mGetSessionGUID()

                    Dim lGetAbout_Response = lClient.mAgentGetAbout(lGetAbout_Request)
                    If lGetAbout_Response.pState = EResponseState.OK Then
                        lResult = lGetAbout_Response
                    End If
                End Using
            Catch ex As Exception
                Log.mWrite(NEnums.EState.ERROR, ex)
            End Try

            Return lResult
        End Function

        ''' <summary>
        ''' Starts with an empty list and replaces it with the server's entries on OK. To the
        ''' caller, a failure and a genuinely empty result look the same.
        ''' </summary>
        Public Function mGetClients() As List(Of AgentGetClients_Response_Client)
            Dim lResult As New List(Of AgentGetClients_Response_Client)

            Try
                Using lClient As IndexClient = _connection.mGetService(_timeoutOpen, _timeoutReceive, _timeoutSend, _timeoutClose)

                    Dim l_Request As New AgentGetClients_Request
                    l_Request.pCredentialsUsername = _credentialsUsername
                    l_Request.pCredentialsPassword = _credentialsPassword
                    l_Request.pSessionGUID = mGetSessionGUID()

                    Dim l_Response = lClient.mAgentGetClients(l_Request)
                    If l_Response.pState = EResponseState.OK Then
                        ' ToList copies the response array into a new list, so the caller may
                        ' change it freely.
                        lResult = l_Response.pClients.ToList
                    End If
                End Using
            Catch ex As Exception
                Log.mWrite(NEnums.EState.ERROR, ex)
            End Try

            Return lResult
        End Function

        ''' <summary>
        ''' Same empty-list-on-failure behaviour as mGetClients, for the print devices.
        ''' </summary>
        Public Function mGetPrintDevices() As List(Of AgentGetPrintDevices_Response_PrintDevice)
            Dim lResult As New List(Of AgentGetPrintDevices_Response_PrintDevice)

            Try
                Using lClient As IndexClient = _connection.mGetService(_timeoutOpen, _timeoutReceive, _timeoutSend, _timeoutClose)

                    Dim l_Request As New AgentGetPrintDevices_Request
                    l_Request.pCredentialsUsername = _credentialsUsername
                    l_Request.pCredentialsPassword = _credentialsPassword
                    l_Request.pSessionGUID = mGetSessionGUID()

                    Dim l_Response = lClient.mAgentGetPrintDevices(l_Request)
                    If l_Response.pState = EResponseState.OK Then
                        lResult = l_Response.pPrintDevices.ToList
                    End If
                End Using
            Catch ex As Exception
                Log.mWrite(NEnums.EState.ERROR, ex)
            End Try

            Return lResult
        End Function

        ''' <summary>
        ''' Same empty-list-on-failure behaviour as mGetClients, for the print templates.
        ''' </summary>
        Public Function mGetPrintTemplates() As List(Of AgentGetPrintTemplates_Response_PrintTemplate)
            Dim lResult As New List(Of AgentGetPrintTemplates_Response_PrintTemplate)

            Try
                Using lClient As IndexClient = _connection.mGetService(_timeoutOpen, _timeoutReceive, _timeoutSend, _timeoutClose)

                    Dim l_Request As New AgentGetPrintTemplates_Request
                    l_Request.pCredentialsUsername = _credentialsUsername
                    l_Request.pCredentialsPassword = _credentialsPassword
                    l_Request.pSessionGUID = mGetSessionGUID()

                    Dim l_Response = lClient.mAgentGetPrintTemplates(l_Request)
                    If l_Response.pState = EResponseState.OK Then
                        lResult = l_Response.pPrintTemplates.ToList
                    End If
                End Using
            Catch ex As Exception
                Log.mWrite(NEnums.EState.ERROR, ex)
            End Try

            Return lResult
        End Function

        ''' <summary>
        ''' Unlike the other list getters, lResult starts as Nothing here. A failure therefore
        ''' returns Nothing, while an OK response returns a list, so callers can tell the two cases
        ''' apart.
        ''' </summary>
        Public Function mGetRequests(iFromSerialno As Nullable(Of Integer)) As List(Of AgentGetRequests_Response_Request)
            Dim lResult As List(Of AgentGetRequests_Response_Request) = Nothing

            Try
                Using lClient As IndexClient = _connection.mGetService(_timeoutOpen, _timeoutReceive, _timeoutSend, _timeoutClose)

                    'Create request
                    Dim l_Request As New AgentGetRequests_Request
                    l_Request.pCredentialsUsername = _credentialsUsername
                    l_Request.pCredentialsPassword = _credentialsPassword
                    l_Request.pSessionGUID = mGetSessionGUID()

                    ' Passed through unchanged, including Nothing.
                    l_Request.pFromSerialno = iFromSerialno

                    Dim l_Response = lClient.mAgentGetRequests(l_Request)
                    If l_Response.pState = EResponseState.OK Then
                        lResult = l_Response.pRequests.ToList
                    End If
                End Using
            Catch ex As Exception
                Log.mWrite(NEnums.EState.ERROR, ex)
            End Try

            Return lResult
        End Function

        ''' <summary>
        ''' Returns the full settings response on OK, otherwise Nothing.
        ''' </summary>
        Public Function mGetSettings() As AgentGetSettings_Response
            Dim lResult As AgentGetSettings_Response = Nothing

            Try
                Using lClient As IndexClient = _connection.mGetService(_timeoutOpen, _timeoutReceive, _timeoutSend, _timeoutClose)

                    'Create request
                    Dim l_Request As New AgentGetSettings_Request
                    l_Request.pCredentialsUsername = _credentialsUsername
                    l_Request.pCredentialsPassword = _credentialsPassword
                    l_Request.pSessionGUID = mGetSessionGUID()

                    Dim l_Response = lClient.mAgentGetSettings(l_Request)
                    If l_Response.pState = EResponseState.OK Then
                        lResult = l_Response
                    End If
                End Using
            Catch ex As Exception
                Log.mWrite(NEnums.EState.ERROR, ex)
            End Try

            Return lResult
        End Function

        ''' <summary>
        ''' Same empty-list-on-failure behaviour as mGetClients, for the weigh devices.
        ''' </summary>
        Public Function mGetWeighDevices() As List(Of AgentGetWeighDevices_Response_WeighDevice)
            Dim lResult As New List(Of AgentGetWeighDevices_Response_WeighDevice)

            Try
                Using lClient As IndexClient = _connection.mGetService(_timeoutOpen, _timeoutReceive, _timeoutSend, _timeoutClose)

                    Dim l_Request As New AgentGetWeighDevices_Request
                    l_Request.pCredentialsUsername = _credentialsUsername
                    l_Request.pCredentialsPassword = _credentialsPassword
                    l_Request.pSessionGUID = mGetSessionGUID()

                    Dim l_Response = lClient.mAgentGetWeighDevices(l_Request)
                    If l_Response.pState = EResponseState.OK Then
                        lResult = l_Response.pWeighDevices.ToList
                    End If
                End Using
            Catch ex As Exception
                Log.mWrite(NEnums.EState.ERROR, ex)
            End Try

            Return lResult
        End Function

        ''' <summary>
        ''' Requests a measurement from one weigh device. It returns the full response only when the
        ''' state is OK, otherwise Nothing.
        ''' </summary>
        Public Function mGetWeighMeasure(iWeighDeviceGuid As String) As WeighMeasurement_Response
            Dim lResult As WeighMeasurement_Response = Nothing

            Try
                Using lClient As IndexClient = _connection.mGetService(_timeoutOpen, _timeoutReceive, _timeoutSend, _timeoutClose)

                    'Create request
                    Dim l_Request As New WeighMeasurement_Request
                    l_Request.pCredentialsUsername = _credentialsUsername
                    l_Request.pCredentialsPassword = _credentialsPassword
                    l_Request.pSessionGUID = mGetSessionGUID()

                    l_Request.pWeighDeviceGuid = iWeighDeviceGuid

                    Dim l_Response = lClient.mWeighMeasurement(l_Request)
                    If l_Response.pState = EResponseState.OK Then
                        lResult = l_Response
                    End If
                End Using
            Catch ex As Exception
                Log.mWrite(NEnums.EState.ERROR, ex)
            End Try

            Return lResult
        End Function

        ''' <summary>
        ''' Same empty-list-on-failure behaviour as mGetClients, for the databases the server
        ''' reports.
        ''' </summary>
        Public Function mGetDatabases() As List(Of AgentGetDatabases_Response_Database)
            Dim lResult As New List(Of AgentGetDatabases_Response_Database)

            Try
                Using lClient As IndexClient = _connection.mGetService(_timeoutOpen, _timeoutReceive, _timeoutSend, _timeoutClose)

                    'Create request
                    Dim l_Request As New AgentGetDatabases_Request
                    l_Request.pCredentialsUsername = _credentialsUsername
                    l_Request.pCredentialsPassword = _credentialsPassword
                    l_Request.pSessionGUID = mGetSessionGUID()

                    Dim l_Response = lClient.mAgentGetDatabases(l_Request)
                    If l_Response.pState = EResponseState.OK Then
                        lResult = l_Response.pDatabases.ToList
                    End If
                End Using
            Catch ex As Exception
                Log.mWrite(NEnums.EState.ERROR, ex)
            End Try

            Return lResult
        End Function

        ''' <summary>
        ''' One method covers both creating and updating a print device, depending on iGuid. It
        ''' returns only a Boolean, not the stored record.
        ''' </summary>
        Public Function mSavePrintDevice(iDescription As String, iAddress As String, iPort As Integer, iBrightCode As EPrintDevice, Optional iGuid As String = Nothing) As Boolean
            Dim lResult As Boolean = False

            Try
                Using lClient As IndexClient = _connection.mGetService(_timeoutOpen, _timeoutReceive, _timeoutSend, _timeoutClose)

                    'Create request
                    Dim l_Request As New AgentSavePrintDevice_Request
                    l_Request.pCredentialsUsername = _credentialsUsername
                    l_Request.pCredentialsPassword = _credentialsPassword
                    l_Request.pSessionGUID = mGetSessionGUID()

                    l_Request.pGuid = iGuid 'Set to null to save a new print device
                    l_Request.pDescription = iDescription
                    l_Request.pAddress = iAddress
                    l_Request.pPort = iPort
                    l_Request.pBrightCode = iBrightCode

                    Dim l_Response = lClient.mAgentSavePrintDevice(l_Request)
                    If l_Response.pState = EResponseState.OK Then
                        lResult = True
                    End If
                End Using
            Catch ex As Exception
                Log.mWrite(NEnums.EState.ERROR, ex)
            End Try

            Return lResult
        End Function

        ''' <summary>
        ''' Submits a print job that pairs a print device with a template, plus optional arguments,
        ''' and returns True only on an OK response.
        ''' </summary>
        Public Function mSavePrintJob(iPrintDeviceGuid As String, iPrintTemplateGuid As String, Optional iArguments As IList(Of PrintJob_Request_PrintJobArgument) = Nothing) As Boolean
            Dim lResult As Boolean = False

            Try
                Using lClient As IndexClient = _connection.mGetService(_timeoutOpen, _timeoutReceive, _timeoutSend, _timeoutClose)

                    'Create request
                    Dim l_Request As New PrintJob_Request
                    l_Request.pCredentialsUsername = _credentialsUsername
                    l_Request.pCredentialsPassword = _credentialsPassword
                    l_Request.pSessionGUID = mGetSessionGUID()

                    l_Request.pPrintDeviceGuid = iPrintDeviceGuid
                    l_Request.pPrintTemplateGuid = iPrintTemplateGuid

                    ' Copying into a fresh list means the request always carries an array. If
                    ' iArguments is Nothing, pPrintJobArguments becomes a zero-length array; with
                    ' three arguments, it becomes a three-element array in the same order. The
                    ' caller's list is copied, so later changes to it do not reach the request.
                    Dim l_PrintJobArguments As New List(Of PrintJob_Request_PrintJobArgument)
                    If iArguments IsNot Nothing Then
                        l_PrintJobArguments.AddRange(iArguments.ToArray)
                    End If
                    l_Request.pPrintJobArguments = l_PrintJobArguments.ToArray

                    Dim l_Response = lClient.mPrintJob(l_Request)
                    If l_Response.pState = EResponseState.OK Then
                        lResult = True
                    End If
                End Using
            Catch ex As Exception
                Log.mWrite(NEnums.EState.ERROR, ex)
            End Try

            Return lResult
        End Function

        ''' <summary>
        ''' Sends the template bytes as given, whole, in one request. As in the device save methods,
        ''' iGuid decides between create and update, and only a Boolean comes back.
        ''' </summary>
        Public Function mSavePrintTemplate(iDescription As String, iTemplate As Byte(), Optional iGuid As String = Nothing) As Boolean
            Dim lResult As Boolean = False

            Try
                Using lClient As IndexClient = _connection.mGetService(_timeoutOpen, _timeoutReceive, _timeoutSend, _timeoutClose)

                    'Create request
                    Dim l_Request As New AgentSavePrintTemplate_Request
                    l_Request.pCredentialsUsername = _credentialsUsername
                    l_Request.pCredentialsPassword = _credentialsPassword
                    l_Request.pSessionGUID = mGetSessionGUID()

                    l_Request.pGuid = iGuid 'Set to null to save a new print template
                    l_Request.pDescription = iDescription
                    l_Request.pTemplate = iTemplate

                    Dim l_Response = lClient.mAgentSavePrintTemplate(l_Request)
                    If l_Response.pState = EResponseState.OK Then
                        lResult = True
                    End If
                End Using
            Catch ex As Exception
                Log.mWrite(NEnums.EState.ERROR, ex)
            End Try

            Return lResult
        End Function

        ''' <summary>
        ''' Sends all five settings together, so the caller must supply every value, including the
        ''' ones it does not mean to change. iHostingPort travels as a String, unchanged.
        ''' </summary>
        Public Function mSaveSettings(iHostingPort As String,
                                      iHostingSsl As Boolean,
                                      iDirectoryToServer As String,
                                      iDirectoryToClient As String,
                                      iLogEnabled As Boolean) As Boolean
            Dim lResult As Boolean = False

            Try
                Using lClient As IndexClient = _connection.mGetService(_timeoutOpen, _timeoutReceive, _timeoutSend, _timeoutClose)

                    'Create request
                    Dim l_SaveSettings_Request As New AgentSaveSettings_Request
                    l_SaveSettings_Request.pCredentialsUsername = _credentialsUsername
                    l_SaveSettings_Request.pCredentialsPassword = _credentialsPassword
                    l_SaveSettings_Request.pSessionGUID = mGetSessionGUID()

                    l_SaveSettings_Request.pHostingPort = iHostingPort
                    l_SaveSettings_Request.pHostingSsl = iHostingSsl
                    l_SaveSettings_Request.pDirectoryToServer = iDirectoryToServer
                    l_SaveSettings_Request.pDirectoryToClient = iDirectoryToClient

                    l_SaveSettings_Request.pLogEnabled = iLogEnabled

                    Dim l_SaveSettings_Response = lClient.mAgentSaveSettings(l_SaveSettings_Request)
                    If l_SaveSettings_Response.pState = EResponseState.OK Then
                        lResult = True
                    End If
                End Using
            Catch ex As Exception
                Log.mWrite(NEnums.EState.ERROR, ex)
            End Try

            Return lResult
        End Function

        ''' <summary>
        ''' Weigh-device counterpart of mSavePrintDevice, with the same create-or-update choice
        ''' driven by iGuid.
        ''' </summary>
        Public Function mSaveWeighDevice(iDescription As String, iAddress As String, iPort As Integer, iBrightCode As EWeighDevice, Optional iGuid As String = Nothing) As Boolean
            Dim lResult As Boolean = False

            Try
                Using lClient As IndexClient = _connection.mGetService(_timeoutOpen, _timeoutReceive, _timeoutSend, _timeoutClose)

                    'Create request
                    Dim l_Request As New AgentSaveWeighDevice_Request
                    l_Request.pCredentialsUsername = _credentialsUsername
                    l_Request.pCredentialsPassword = _credentialsPassword
                    l_Request.pSessionGUID = mGetSessionGUID()

                    l_Request.pGuid = iGuid 'Set to null to save a new weigh device
                    l_Request.pDescription = iDescription
                    l_Request.pAddress = iAddress
                    l_Request.pPort = iPort
                    l_Request.pBrightCode = iBrightCode

                    Dim l_Response = lClient.mAgentSaveWeighDevice(l_Request)
                    If l_Response.pState = EResponseState.OK Then
                        lResult = True
                    End If
                End Using
            Catch ex As Exception
                Log.mWrite(NEnums.EState.ERROR, ex)
            End Try

            Return lResult
        End Function

#End Region

        ''' <summary>
        ''' Asks for details of one file in the direction given by iFileDirection. It returns the
        ''' full response on OK, otherwise Nothing; mFileToServer sends the same request type to
        ''' check an upload.
        ''' </summary>
        Public Function mFileInfo(iFileDirection As EFileDirection, iFileName As String) As FileInfo_Response
            Dim lResult As FileInfo_Response = Nothing

            Try
                Using lClient As IndexClient = _connection.mGetService(_timeoutOpen, _timeoutReceive, _timeoutSend, _timeoutClose)

                    'Create request
                    Dim lfileInfo_Request As New FileInfo_Request
                    lfileInfo_Request.pCredentialsUsername = _credentialsUsername
                    lfileInfo_Request.pCredentialsPassword = _credentialsPassword
                    lfileInfo_Request.pSessionGUID = mGetSessionGUID()

                    lfileInfo_Request.pFileDirection = iFileDirection
                    lfileInfo_Request.pFileName = iFileName

                    Dim lFileInfo_Response = lClient.mFileInfo(lfileInfo_Request)
                    If lFileInfo_Response.pState = EResponseState.OK Then
                        lResult = lFileInfo_Response
                    End If
                End Using
            Catch ex As Exception
                Log.mWrite(NEnums.EState.ERROR, ex)
            End Try

            Return lResult
        End Function

        ''' <summary>
        ''' Lists the files for one direction. It returns the whole response on OK, otherwise
        ''' Nothing.
        ''' </summary>
        Public Function mFileList(iFileDirection As EFileDirection) As FileList_Response
            Dim lResult As FileList_Response = Nothing

            Try
                Using lClient As IndexClient = _connection.mGetService(_timeoutOpen, _timeoutReceive, _timeoutSend, _timeoutClose)

                    'Create request
                    Dim lFileList_Request As New FileList_Request
                    lFileList_Request.pCredentialsUsername = _credentialsUsername
                    lFileList_Request.pCredentialsPassword = _credentialsPassword
                    lFileList_Request.pSessionGUID = mGetSessionGUID()

                    lFileList_Request.pFileDirection = iFileDirection

                    Dim lFileList_Response = lClient.mFileList(lFileList_Request)
                    If lFileList_Response.pState = EResponseState.OK Then
                        lResult = lFileList_Response
                    End If
                End Using
            Catch ex As Exception
                Log.mWrite(NEnums.EState.ERROR, ex)
            End Try

            Return lResult
        End Function

        ''' <summary>
        ''' Uploads the file in a single request, then uses the same service client to ask for the
        ''' file's info in the TOSERVER direction. It returns True only when both calls are OK and
        ''' the reported length equals the number of bytes sent. For example, 2048 bytes sent and a
        ''' length of 2048 reported gives True, while a reported 2000 gives False even though the
        ''' upload answered OK.
        ''' </summary>
        Public Function mFileToServer(iFileName As String, iFileContent As Byte()) As Boolean
            Dim lResult As Boolean = False

            Try
                Using lClient As IndexClient = _connection.mGetService(_timeoutOpen, _timeoutReceive, _timeoutSend, _timeoutClose)

                    'Create request
                    Dim l_Request As New FileToServer_Request
                    l_Request.pCredentialsUsername = _credentialsUsername
                    l_Request.pCredentialsPassword = _credentialsPassword
                    l_Request.pSessionGUID = mGetSessionGUID()

                    l_Request.pFileName = iFileName
                    l_Request.pFileContent = iFileContent

                    Dim l_Response = lClient.mFileToServer(l_Request)
                    If l_Response.pState = EResponseState.OK Then
                        'When the file is successfully transferred, check the length.
                        'If the -server- folder is the same as the -clientfile- folder, the FileInfoRequest ALWAYS delivers correct length. So, we first must transfer to somewhere else.
                        Dim lFileInfo_Request As New FileInfo_Request
                        lFileInfo_Request.pCredentialsUsername = _credentialsUsername
                        lFileInfo_Request.pCredentialsPassword = _credentialsPassword
                        ' Reading the field directly works here because mGetSessionGUID already
                        ' ran for the upload request, so a session is in place.
                        lFileInfo_Request.pSessionGUID = _sessionGUID

                        lFileInfo_Request.pFileDirection = EFileDirection.TOSERVER
                        lFileInfo_Request.pFileName = iFileName

                        Dim lFileInfo_Response = lClient.mFileInfo(lFileInfo_Request)
                        ' Only the length is compared, not the content, so a same-sized file with
                        ' different bytes still passes.
                        If lFileInfo_Response.pState = EResponseState.OK AndAlso
                        lFileInfo_Response.pFileLength = iFileContent.Length Then
                            lResult = True
                        End If
                    End If
                End Using
            Catch ex As Exception
                Log.mWrite(NEnums.EState.ERROR, ex)
            End Try

            Return lResult
        End Function

        ''' <summary>
        ''' Downloads a file's full contents in one response and returns Nothing on failure. Unlike
        ''' mFileInfo and mFileList, it takes no direction argument.
        ''' </summary>
        Public Function mFileToClient(iFileName As String) As Byte()
            Dim lResult As Byte() = Nothing

            Try
                Using lClient As IndexClient = _connection.mGetService(_timeoutOpen, _timeoutReceive, _timeoutSend, _timeoutClose)

                    'Create request
                    Dim l_Request As New FileToClient_Request
                    l_Request.pCredentialsUsername = _credentialsUsername
                    l_Request.pCredentialsPassword = _credentialsPassword
                    l_Request.pSessionGUID = mGetSessionGUID()

                    l_Request.pFileName = iFileName

                    Dim l_Response = lClient.mFileToClient(l_Request)
                    If l_Response.pState = EResponseState.OK Then
                        lResult = l_Response.pFileContent
                    End If
                End Using
            Catch ex As Exception
                Log.mWrite(NEnums.EState.ERROR, ex)
            End Try

            Return lResult
        End Function

        ''' <summary>
        ''' Sends a batch of actions for the ODBC source named by iOdbcName, with a database login
        ''' that is separate from the service credentials. The per-action results come back as a
        ''' list on OK, or Nothing on failure.
        ''' </summary>
        Public Function mDatabaseExecute(iOdbcName As String, iOdbcUserName As String, iOdbcUserPassword As String, iActions As List(Of DatabaseExecute_Request_BaseAction)) As List(Of DatabaseExecute_Response_BaseAction)
            Dim lResult As List(Of DatabaseExecute_Response_BaseAction) = Nothing

            Try
                Using lClient As IndexClient = _connection.mGetService(_timeoutOpen, _timeoutReceive, _timeoutSend, _timeoutClose)

                    Dim l_Request As New DatabaseExecute_Request
                    l_Request.pCredentialsUsername = _credentialsUsername
                    l_Request.pCredentialsPassword = _credentialsPassword
                    l_Request.pSessionGUID = mGetSessionGUID()

                    l_Request.pOdbcName = iOdbcName
                    l_Request.pUserName = iOdbcUserName
                    l_Request.pUserPassword = iOdbcUserPassword
                    ' A Nothing list is sent as Nothing, not as an empty array, unlike the
                    ' argument handling in mSavePrintJob.
                    l_Request.pActions = iActions?.ToArray

                    Dim l_Response = lClient.mDatabaseExecute(l_Request)
                    If l_Response.pState = EResponseState.OK Then
                        lResult = l_Response.pActions.ToList
                    End If
                End Using
            Catch ex As Exception
                Log.mWrite(NEnums.EState.ERROR, ex)
            End Try

            Return lResult
        End Function

        ''' <summary>
        ''' Closes the held session. If no session is held, it returns False without contacting the
        ''' server.
        ''' </summary>
        Public Function mDisconnect() As Boolean
            Dim lResult As Boolean = False

            Try
                If _sessionGUID IsNot Nothing Then
                    Using lClient As IndexClient = _connection.mGetService(_timeoutOpen, _timeoutReceive, _timeoutSend, _timeoutClose)

                        'Create request
                        Dim l_Request As New SessionClose_Request
                        l_Request.pCredentialsUsername = _credentialsUsername
                        l_Request.pCredentialsPassword = _credentialsPassword
                        ' No reconnect can happen here, because the check above already ensured a
                        ' session GUID exists.
                        l_Request.pSessionGUID = mGetSessionGUID()

                        Dim l_Response = lClient.mSessionClose(l_Request)
                        ' If the close is not OK, the GUID is kept, so later calls keep using it
                        ' and pIsConnected stays True.
                        If l_Response.pState = EResponseState.OK Then
                            _sessionGUID = Nothing 'Set session to logged out
                            lResult = True
                        End If
                    End Using
                End If
            Catch ex As Exception
                Log.mWrite(NEnums.EState.ERROR, ex)
            End Try

            Return lResult
        End Function

        ''' <summary>
        ''' Probes the server with credentials only. It sends no session GUID and never calls
        ''' mGetSessionGUID, so it never opens a session and works before mConnect.
        ''' </summary>
        Public Function mIsAvailable() As Boolean
            Dim lResult As Boolean = False

            Try
                Using lClient As IndexClient = _connection.mGetService(_timeoutOpen, _timeoutReceive, _timeoutSend, _timeoutClose)

                    Dim l_Request As New IsAvailable_Request
                    l_Request.pCredentialsUsername = _credentialsUsername
                    l_Request.pCredentialsPassword = _credentialsPassword

                    Dim l_Response = lClient.mIsAvailable(l_Request)
                    If l_Response.pState = EResponseState.OK Then
                        lResult = True
                    End If
                End Using
            Catch ex As Exception
                Log.mWrite(NEnums.EState.ERROR, ex)
            End Try

            Return lResult
        End Function

        ''' <summary>
        ''' Opens a session lazily. Every session-bearing request gets its GUID here except the
        ''' upload check in mFileToServer. If mConnect fails, the thrown exception is caught by the
        ''' calling method's Catch and logged, which turns it into that method's failure value.
        ''' </summary>
        Private Function mGetSessionGUID() As String
            If _sessionGUID Is Nothing Then
                ' mConnect also raises SessionOpen, so listeners see automatic reconnects as well
                ' as explicit ones.
                If Not mConnect() Then
                    Throw New Exception("Failed connecting to the server")
                End If
            End If
            Return _sessionGUID
        End Function

        ''' <summary>
        ''' Reflects only the locally held GUID and makes no server call.
        ''' </summary>
        Public ReadOnly Property pIsConnected() As Boolean
            Get
                Return If(_sessionGUID Is Nothing, False, True)
            End Get
        End Property

        ''' <summary>
        ''' Returns the constructor value until a session open succeeds, then the GUID the server
        ''' assigned.
        ''' </summary>
        Public ReadOnly Property pClientGUID() As String
            Get
                Return _clientGUID
            End Get
        End Property

        ''' <summary>
        ''' Read on each call to mGetService, so a new value applies to the next request. Nothing
        ''' leaves this timeout unset.
        ''' </summary>
        Public Property pTimeoutOpen() As Integer?
            Get
                Return _timeoutOpen
            End Get
            Set(value As Integer?)
                _timeoutOpen = value
            End Set
        End Property

        ''' <summary>
        ''' Same per-request behaviour as pTimeoutOpen, for the receive timeout.
        ''' </summary>
        Public Property pTimeoutReceive() As Integer?
            Get
                Return _timeoutReceive
            End Get
            Set(value As Integer?)
                _timeoutReceive = value
            End Set
        End Property

        ''' <summary>
        ''' Same per-request behaviour as pTimeoutOpen, for the send timeout.
        ''' </summary>
        Public Property pTimeoutSend() As Integer?
            Get
                Return _timeoutSend
            End Get
            Set(value As Integer?)
                _timeoutSend = value
            End Set
        End Property

        ''' <summary>
        ''' Same per-request behaviour as pTimeoutOpen, for the close timeout.
        ''' </summary>
        Public Property pTimeoutClose() As Integer?
            Get
                Return _timeoutClose
            End Get
            Set(value As Integer?)
                _timeoutClose = value
            End Set
        End Property

    End Class
End Namespace
