Imports BriroVia
Imports BriroVia.NActions
Imports BriroVia.NGeneral.NEnums

Namespace Server
    ''' <summary>
    ''' The handler rules, called through Index as the service host calls it (in process, no HTTP).
    ''' </summary>
    <Collection("Server")>
    Public Class IndexTests

        ''' <summary>
        ''' xUnit creates a new instance for each test, so each test calls a fresh Index directly,
        ''' in process.
        ''' </summary>
        Private ReadOnly _index As New Index

        ''' <summary>
        ''' Copies the configured hosting credentials into the request and sets the session GUID,
        ''' which stays Nothing for actions needing none. It changes and returns the same object, so
        ''' a constructor can be wrapped inline.
        ''' </summary>
        Private Shared Function mSign(Of T As NGeneral.NModels.Request)(iRequest As T, Optional iSessionGUID As String = Nothing) As T
            iRequest.pCredentialsUsername = NApplication.Memory.pSettings.pHostingUsername
            iRequest.pCredentialsPassword = NApplication.Memory.pSettings.pHostingPassword
            iRequest.pSessionGUID = iSessionGUID
            Return iRequest
        End Function

        ''' <summary>
        ''' Opens a session with fixed client data. The product can be Nothing or "" to test the
        ''' required-field check.
        ''' </summary>
        Private Function mOpenSession(Optional iProduct As String = "Tests") As NSessionOpen.NModels.Response
            Return _index.mSessionOpen(mSign(New NSessionOpen.NModels.Request With {.pClientProduct = iProduct, .pClientVersion = "1.0", .pClientDealer = "Dealer", .pClientLicense = "Licence"}))
        End Function

        <Fact>
        Public Sub SessionOpensWithTheConfiguredCredentialsAndServesLaterCalls()
            Dim lSession = mOpenSession()
            Assert.Equal(EResponseState.OK, lSession.pState)

            Dim lAbout = _index.mAgentGetAbout(mSign(New NAgentGetAbout.NModels.Request, lSession.pSessionGUID))
            Assert.Equal(EResponseState.OK, lAbout.pState)
            ' The version reported is the assembly version of the assembly holding Index.
            Assert.Equal(GetType(Index).Assembly.GetName.Version.ToString, lAbout.pVersion)

            Dim lClients = _index.mAgentGetClients(mSign(New NAgentGetClients.NModels.Request, lSession.pSessionGUID))
            ' The new session's client must be listed with the product it opened with.
            Assert.Contains(lClients.pClients, Function(q) q.pGuid = lSession.pClientGUID AndAlso q.pProduct = "Tests")
        End Sub

        <Fact>
        Public Sub WrongCredentialsFailOnEveryCall()
            Dim lRequest = mSign(New NSessionOpen.NModels.Request With {.pClientProduct = "Tests", .pClientVersion = "1.0", .pClientDealer = "Dealer", .pClientLicense = "Licence"})
            ' Appending to the configured password keeps the username right and only the password
            ' wrong.
            lRequest.pCredentialsPassword &= "-wrong"
            Dim lResponse = _index.mSessionOpen(lRequest)
            Assert.Equal(EResponseState.FAILED, lResponse.pState)
            Assert.Equal("Invalid credentials", lResponse.pMessage)
            ' A failed open returns no session GUID.
            Assert.Null(lResponse.pSessionGUID)

            ' A valid session does not stand in for the credentials.
            Dim lAbout = mSign(New NAgentGetAbout.NModels.Request, mOpenSession().pSessionGUID)
            ' With a valid session but no username, the call still fails, so credentials are
            ' checked on every call.
            lAbout.pCredentialsUsername = Nothing
            Assert.Equal(EResponseState.FAILED, _index.mAgentGetAbout(lAbout).pState)
        End Sub

        <Fact>
        Public Sub UnknownOrMissingSessionFailsWhereTheActionNeedsOne()
            ' An unknown GUID fails, its message names the GUID, and no client list comes back.
            Dim lUnknown = _index.mAgentGetClients(mSign(New NAgentGetClients.NModels.Request, "no-such-session"))
            Assert.Equal(EResponseState.FAILED, lUnknown.pState)
            Assert.Contains("no-such-session", lUnknown.pMessage)
            Assert.Null(lUnknown.pClients)

            ' Signing with no session makes settings retrieval fail.
            Assert.Equal(EResponseState.FAILED, _index.mAgentGetSettings(mSign(New NAgentGetSettings.NModels.Request)).pState)
            ' Is-available needs the credentials only.
            Assert.Equal(EResponseState.OK, _index.mIsAvailable(mSign(New NIsAvailable.NModels.Request)).pState)
        End Sub

        <Fact>
        Public Sub MissingOrEmptyRequiredFieldFailsNamingTheField()
            ' Nothing and "" as the product both fail, with a message naming pClientProduct.
            Dim lMissing = mOpenSession(Nothing)
            Assert.Equal(EResponseState.FAILED, lMissing.pState)
            Assert.Contains("pClientProduct", lMissing.pMessage)
            Assert.Contains("pClientProduct", mOpenSession("").pMessage)

            ' pHostingPort is left unset while the directories are filled in. The save must fail
            ' and name that field.
            Dim lSettings = mSign(New NAgentSaveSettings.NModels.Request With {.pDirectoryToServer = "In\", .pDirectoryToClient = "Out\"}, mOpenSession().pSessionGUID)
            Dim lResponse = _index.mAgentSaveSettings(lSettings)
            Assert.Equal(EResponseState.FAILED, lResponse.pState)
            Assert.Contains("pHostingPort", lResponse.pMessage)
        End Sub

        <Fact>
        Public Sub PrintDevicesAreSavedListedAndDeletedAndAFailedDeleteIsLogged()
            Dim lSession = mOpenSession().pSessionGUID
            Dim lFrom = _index.mAgentGetRequests(mSign(New NAgentGetRequests.NModels.Request With {.pFromSerialno = 0}, lSession)).pRequests.Max(Function(q) q.pSerialno)

            ' A GUID in the description lets Single find this device among any saved earlier.
            Dim lDescription = "Printer " & Guid.NewGuid.ToString
            Assert.Equal(EResponseState.OK, _index.mAgentSavePrintDevice(mSign(New NAgentSavePrintDevice.NModels.Request With {.pDescription = lDescription, .pAddress = "127.0.0.1", .pPort = 9100, .pBrightCode = BriroVia.NData.NEnums.EPrintDevice.FILE}, lSession)).pState)
            Dim lDevice = _index.mAgentGetPrintDevices(mSign(New NAgentGetPrintDevices.NModels.Request, lSession)).pPrintDevices.Single(Function(q) q.pDescription = lDescription)
            Assert.Equal(BriroVia.NData.NEnums.EPrintDevice.FILE, lDevice.pBrightCode)

            Dim lDelete = mSign(New NAgentDeletePrintDevice.NModels.Request With {.pPrintDeviceGuid = lDevice.pGuid}, lSession)
            Assert.Equal(EResponseState.OK, _index.mAgentDeletePrintDevice(lDelete).pState)
            ' A second delete of the same GUID fails, and its message names that GUID.
            Dim lAgain = _index.mAgentDeletePrintDevice(lDelete)
            Assert.Equal(EResponseState.FAILED, lAgain.pState)
            Assert.Contains(lDevice.pGuid, lAgain.pMessage)
            Assert.DoesNotContain(_index.mAgentGetPrintDevices(mSign(New NAgentGetPrintDevices.NModels.Request, lSession)).pPrintDevices, Function(q) q.pGuid = lDevice.pGuid)

            Dim lLog = _index.mAgentGetRequests(mSign(New NAgentGetRequests.NModels.Request With {.pFromSerialno = lFrom}, lSession)).pRequests
            ' Six entries in call order: save, list, both deletes, the list after deleting, and
            ' the log query itself.
            Assert.Equal({BriroVia.NData.NEnums.ERequestAction.AGENT_SAVEPRINTDEVICE, BriroVia.NData.NEnums.ERequestAction.AGENT_GETPRINTDEVICES,
                          BriroVia.NData.NEnums.ERequestAction.AGENT_DELETEPRINTDEVICE, BriroVia.NData.NEnums.ERequestAction.AGENT_DELETEPRINTDEVICE,
                          BriroVia.NData.NEnums.ERequestAction.AGENT_GETPRINTDEVICES, BriroVia.NData.NEnums.ERequestAction.AGENT_GETREQUESTS},
                         lLog.Select(Function(q) q.pAction).ToArray)
            ' Entry 3 is the failed second delete, and its log comment holds the same message the
            ' caller received.
            Assert.Equal(lAgain.pMessage, lLog(3).pComment)
        End Sub

        <Fact>
        Public Sub SavedSettingsAreReturned()
            Dim lSession = mOpenSession().pSessionGUID
            ' A unique client folder shows the value was really saved, not left over from an
            ' earlier run.
            Dim lFolder = "Out-" & Guid.NewGuid.ToString & "\"
            Dim lSave = mSign(New NAgentSaveSettings.NModels.Request With {.pHostingPort = "5001", .pHostingSsl = False, .pDirectoryToServer = "In\", .pDirectoryToClient = lFolder}, lSession)
            Assert.Equal(EResponseState.OK, _index.mAgentSaveSettings(lSave).pState)

            Dim lSettings = _index.mAgentGetSettings(mSign(New NAgentGetSettings.NModels.Request, lSession))
            Assert.Equal(lFolder, lSettings.pDirectoryToClient)
            ' The port is sent and returned as the string "5001".
            Assert.Equal("5001", lSettings.pHostingPort)
        End Sub

    End Class
End Namespace
