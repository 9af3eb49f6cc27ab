Imports System.Data.Odbc
Imports System.IO
Imports System.ServiceModel
Imports BriroVia
Imports BriroVia.NActions
Imports BriroVia.NGeneral.NEnums
Imports DB = BriroVia.NActions.NDatabaseExecute.NModels

Namespace Server
    ''' <summary>
    ''' Starts the server once, as its service start does, on 127.0.0.1:5201 with its file folders in
    ''' a temporary folder, and opens a session over HTTP.
    ''' </summary>
    Public Class ServerFixture
        Implements IDisposable

        ''' <summary>
        ''' A unique temp folder for each fixture, ending in "/" so "In/" and "Out/" can be appended
        ''' directly.
        ''' </summary>
        Public ReadOnly pFolder As String = Path.Combine(Path.GetTempPath(), "Server4-" & Guid.NewGuid.ToString("N")) & "/"
        ''' <summary>
        ''' Both the client and the session are set once in the constructor and shared by every test
        ''' in the collection.
        ''' </summary>
        Public ReadOnly pIndex As IIndex
        Public ReadOnly pSession As String

        ''' <summary>
        ''' The order is: register the data sources, set address, port and SSL, create and start the
        ''' server, then open a channel and a session. The settings are written before the server
        ''' object is created.
        ''' </summary>
        Public Sub New()
            ' As the README says, the ODBC data sources go into Mono's registry before the server starts: a
            ' process reads the registry once. The SQLite data source BrightTest is defined in /etc/odbc.ini by .ci/run.
            Using lProgram = Process.Start(New ProcessStartInfo("mono", """" & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "OdbcDataSources.exe") & """") With {.UseShellExecute = False})
                ' Waiting for exit ensures the data sources are registered before the server
                ' process could read them.
                lProgram.WaitForExit()
            End Using
            Dim lSettings = NApplication.Memory.pSettings
            lSettings.pHostingAddress = "127.0.0.1"
            lSettings.pHostingPort = 5201
            lSettings.pHostingSsl = False
            ' The server is kept in NApplication.Memory so that Dispose can stop the same
            ' instance.
            NApplication.Memory.pServer = New BriroVia.Server
            ' As the client library does: idle connections go before the server closes them (15 s).
            Net.ServicePointManager.FindServicePoint(New Uri("http://127.0.0.1:5201/")).MaxIdleTime = 10000
            ' A failed start fails the fixture, and so every test in the collection.
            Assert.True(NApplication.Memory.pServer.mStart())
            ' The empty path binds to the root URL, where the Index contract is served.
            pIndex = mChannel(Of IIndex)("")
            ' One session is opened for the whole collection, and mSign adds it to every later
            ' request.
            pSession = pIndex.mSessionOpen(mSign(New NSessionOpen.NModels.Request With {.pClientProduct = "Server4", .pClientVersion = "1.0", .pClientDealer = "Dealer", .pClientLicense = "Licence"})).pSessionGUID
        End Sub

        ''' <summary>
        ''' Points the two file folders at this fixture's (other tests save other folders).
        ''' </summary>
        Public Sub mUseFolders()
            NApplication.Memory.pSettings.pFileDirectoryToServer = pFolder & "In/"
            NApplication.Memory.pSettings.pFileDirectoryToClient = pFolder & "Out/"
            ' CreateDirectory does nothing if the folder exists, so calling this before each test
            ' is harmless.
            Directory.CreateDirectory(pFolder & "In/")
            Directory.CreateDirectory(pFolder & "Out/")
        End Sub

        ''' <summary>
        ''' Builds a new channel factory on each call, with a receive limit raised to 600000000
        ''' bytes so large file contents fit. The channels are not closed here.
        ''' </summary>
        Public Function mChannel(Of T)(iPath As String) As T
            Dim lBinding As New BasicHttpBinding With {.MaxReceivedMessageSize = 600000000}
            Return New ChannelFactory(Of T)(lBinding, "http://127.0.0.1:5201/" & iPath).CreateChannel()
        End Function

        ''' <summary>
        ''' Like IndexTests.mSign, but always uses the fixture's session.
        ''' </summary>
        Public Function mSign(Of T As NGeneral.NModels.Request)(iRequest As T) As T
            iRequest.pCredentialsUsername = NApplication.Memory.pSettings.pHostingUsername
            iRequest.pCredentialsPassword = NApplication.Memory.pSettings.pHostingPassword
            iRequest.pSessionGUID = pSession
            Return iRequest
        End Function

        ''' <summary>
        ''' Starts a stand-in program of stubs/ (copied beside the tests) and waits until its port answers.
        ''' </summary>
        Public Shared Function mStartStandIn(iProgram As String, iArguments As String, iPort As Integer) As Process
            ' Standard error is redirected so it can be reported if the program exits before its
            ' port opens.
            Dim lProcess = Process.Start(New ProcessStartInfo("mono", """" & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, iProgram) & """ " & iArguments) With {.UseShellExecute = False, .RedirectStandardInput = True, .RedirectStandardError = True})
            ' Makes up to 50 connection attempts 100 ms apart, about five seconds in all, before
            ' giving up.
            For lTry = 1 To 50
                Try
                    ' A successful connect proves the port answers. The probe connection is closed
                    ' at once by the Using.
                    Using lClient As New Net.Sockets.TcpClient("127.0.0.1", iPort)
                        Return lProcess
                    End Using
                Catch ex As Net.Sockets.SocketException
                    Threading.Thread.Sleep(100)
                End Try
            Next
            ' The error output is read only when the process has exited; otherwise it might block
            ' on a still-running program.
            Throw New TimeoutException(iProgram & If(lProcess.HasExited, ": " & lProcess.StandardError.ReadToEnd(), ""))
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            NApplication.Memory.pServer.mStop()
        End Sub
    End Class

    ''' <summary>
    ''' Ties ServerFixture to the "Server" collection. xUnit creates it once for all classes in that
    ''' collection and runs them one after another.
    ''' </summary>
    <CollectionDefinition("Server")>
    Public Class ServerCollection
        Implements ICollectionFixture(Of ServerFixture)
    End Class

    ''' <summary>
    ''' The server's device, file, ODBC, legacy and logging jobs, called over HTTP on the started server.
    ''' </summary>
    <Collection("Server")>
    Public Class ServerJobsTests

        Private ReadOnly _server As ServerFixture
        Private ReadOnly _index As IIndex

        Public Sub New(iServer As ServerFixture)
            _server = iServer
            _index = iServer.pIndex
            ' Runs before every test, because SavedSettingsAreReturned saves other folders into
            ' the shared settings.
            _server.mUseFolders()
        End Sub

        ''' <summary>
        ''' Looks the device up by description, then polls up to 50 times at 100 ms until the state
        ''' is OK with a non-zero gross weight. It returns the last response even if that never
        ''' happens, leaving the verdict to the caller.
        ''' </summary>
        Private Function mWeigh(iDescription As String) As NWeighMeasurement.NModels.Response
            Dim lDevice = _index.mAgentGetWeighDevices(_server.mSign(New NAgentGetWeighDevices.NModels.Request)).pWeighDevices.Single(Function(q) q.pDescription = iDescription)
            Dim lResponse As NWeighMeasurement.NModels.Response = Nothing
            For lTry = 1 To 50
                lResponse = _index.mWeighMeasurement(_server.mSign(New NWeighMeasurement.NModels.Request With {.pWeighDeviceGuid = lDevice.pGuid}))
                ' A reading that is really zero would poll all 50 times before being returned.
                If lResponse.pState = EResponseState.OK AndAlso lResponse.pWeightGross <> 0 Then Exit For
                Threading.Thread.Sleep(100)
            Next
            Return lResponse
        End Function

        <Fact>
        Public Sub WeighMeasurementGivesTheScaleWeightsAndRandomOnes()
            Dim lScale = ServerFixture.mStartStandIn("Scale.exe", "5202 -1.5 0.5 -2.0", 5202)
            Try
                Dim lNawi = "Scale " & Guid.NewGuid.ToString
                Dim lRandom = "Random " & Guid.NewGuid.ToString
                _index.mAgentSaveWeighDevice(_server.mSign(New NAgentSaveWeighDevice.NModels.Request With {.pDescription = lNawi, .pAddress = "127.0.0.1", .pPort = 5202, .pBrightCode = NData.NEnums.EWeighDevice.NAWI}))
                _index.mAgentSaveWeighDevice(_server.mSign(New NAgentSaveWeighDevice.NModels.Request With {.pDescription = lRandom, .pBrightCode = NData.NEnums.EWeighDevice.RANDOM}))

                ' Negative weights keep their sign.
                Dim lWeight = mWeigh(lNawi)
                Assert.Equal(EResponseState.OK, lWeight.pState)
                Assert.Equal({-1.5D, 0.5D, -2D}, {lWeight.pWeightGross.Value, lWeight.pWeightTare.Value, lWeight.pWeightNet.Value})

                lWeight = mWeigh(lRandom)
                Assert.Equal(EResponseState.OK, lWeight.pState)
                ' A random reading has zero tare and net equal to gross, with gross between 0.1
                ' and 319.9.
                Assert.Equal({0D, lWeight.pWeightGross.Value}, {lWeight.pWeightTare.Value, lWeight.pWeightNet.Value})
                Assert.InRange(lWeight.pWeightGross.Value, 0.1D, 319.9D)

                ' A reading weeks old fails and keeps its time.
                Dim lOld As New NWeighMeasurement.NModels.Response(New NData.NModels.WeighMeasurement With {.pDateTime = Date.Now.AddDays(-30)})
                ' The Response is built directly from a 30-day-old measurement, with no server
                ' call, so the age rule lives in the Response constructor.
                Assert.Equal(EResponseState.FAILED, lOld.pState)
                Assert.True(lOld.pDateTime.HasValue)
            Finally
                lScale.Kill()
            End Try
        End Sub

        <Fact>
        Public Sub PrintJobGoesToTheZebraPrinterOrIntoPrintAndFailsForAnUnknownDeviceOrTemplate()
            Dim lFile = _server.pFolder & "zebra.txt"
            Dim lPrinter = ServerFixture.mStartStandIn("ZebraPrinter.exe", "5203 """ & lFile & """", 5203)
            Try
                Dim lKey = Guid.NewGuid.ToString
                _index.mAgentSavePrintDevice(_server.mSign(New NAgentSavePrintDevice.NModels.Request With {.pDescription = "Zebra " & lKey, .pAddress = "127.0.0.1", .pPort = 5203, .pBrightCode = NData.NEnums.EPrintDevice.ZEBRA}))
                _index.mAgentSavePrintDevice(_server.mSign(New NAgentSavePrintDevice.NModels.Request With {.pDescription = "File " & lKey, .pBrightCode = NData.NEnums.EPrintDevice.FILE}))
                ' The template holds the #NAME# and #CODE# placeholders that the arguments
                ' replace.
                _index.mAgentSavePrintTemplate(_server.mSign(New NAgentSavePrintTemplate.NModels.Request With {.pDescription = "Label " & lKey, .pTemplate = Text.Encoding.UTF8.GetBytes("^XA^FH^FD#NAME#^FS^FD#CODE#^FS^XZ")}))
                Dim lDevices = _index.mAgentGetPrintDevices(_server.mSign(New NAgentGetPrintDevices.NModels.Request)).pPrintDevices
                Dim lTemplate = _index.mAgentGetPrintTemplates(_server.mSign(New NAgentGetPrintTemplates.NModels.Request)).pPrintTemplates.Single(Function(q) q.pDescription = "Label " & lKey).pGuid
                ' The tab in the TEXT value shows that control characters are escaped as well.
                Dim lArguments As New List(Of NPrintJob.NModels.NRequestItems.PrintJobArgument) From {
                    New NPrintJob.NModels.NRequestItems.PrintJobArgument With {.pKey = "#NAME#", .pValue = "Ab" & vbTab, .pType = NData.NEnums.EPrintJobArgument.TEXT},
                    New NPrintJob.NModels.NRequestItems.PrintJobArgument With {.pKey = "#CODE#", .pValue = "123", .pType = NData.NEnums.EPrintJobArgument.BARCODE}}
                ' Every job uses the same arguments, so only the device and template GUIDs vary
                ' between calls.
                Dim lJob = Function(iDevice As String, iTemplate As String) _index.mPrintJob(_server.mSign(New NPrintJob.NModels.Request With {.pPrintDeviceGuid = iDevice, .pPrintTemplateGuid = iTemplate, .pPrintJobArguments = lArguments}))

                ' Text goes in as two-digit hex escapes, a barcode as it is, and the job ends with a form feed.
                Assert.Equal(EResponseState.OK, lJob(lDevices.Single(Function(q) q.pDescription = "Zebra " & lKey).pGuid, lTemplate).pState)
                For lTry = 1 To 30
                    If File.Exists(lFile) AndAlso File.ReadAllText(lFile).EndsWith(Chr(12)) Then Exit For
                    Threading.Thread.Sleep(100)
                Next
                ' "Ab" plus a tab becomes \41\62\09, the ASCII codes of A, b and tab, while the
                ' barcode 123 is left as it is.
                Assert.Equal("^XA^FH^FD\41\62\09^FS^FD123^FS^XZ" & Chr(12), File.ReadAllText(lFile))

                Dim lPrintFolder = BRIGHT_Framework.BS_Tools.BS_System.Application.pCurrentFolder & "Print/"
                Dim lBefore = If(Directory.Exists(lPrintFolder), Directory.GetFiles(lPrintFolder), {})
                Assert.Equal(EResponseState.OK, lJob(lDevices.Single(Function(q) q.pDescription = "File " & lKey).pGuid, lTemplate).pState)
                Dim lPrinted = Directory.GetFiles(lPrintFolder).Except(lBefore).Single()
                ' The FILE device writes the template description and each argument as plain text
                ' lines, with the tab not escaped.
                Assert.Equal("Template: Label " & lKey & vbCrLf & "Arguments:" & vbCrLf & "  #NAME#: Ab" & vbTab & vbCrLf & "  #CODE#: 123" & vbCrLf, File.ReadAllText(lPrinted))

                ' An unknown device GUID fails, and so does an unknown template on an existing
                ' device.
                Assert.Equal(EResponseState.FAILED, lJob("no-such-device", lTemplate).pState)
                Assert.Equal(EResponseState.FAILED, lJob(lDevices.First.pGuid, "no-such-template").pState)
            Finally
                lPrinter.Kill()
            End Try
        End Sub

        <Fact>
        Public Sub FilesGoToTheServerAndToTheClientButNotOutsideTheirFolder()
            Dim lContent = Text.Encoding.UTF8.GetBytes("content " & Guid.NewGuid.ToString)
            Assert.Equal(EResponseState.OK, _index.mFileToServer(_server.mSign(New NFileToServer.NModels.Request With {.pFileName = "up.txt", .pFileContent = lContent})).pState)
            ' The upload lands under In/ with the given name and identical bytes.
            Assert.Equal(lContent, File.ReadAllBytes(_server.pFolder & "In/up.txt"))
            Assert.Contains("up.txt", _index.mFileList(_server.mSign(New NFileList.NModels.Request With {.pFileDirection = EFileDirection.TOSERVER})).pFileNames)
            Dim lInfo = _index.mFileInfo(_server.mSign(New NFileInfo.NModels.Request With {.pFileDirection = EFileDirection.TOSERVER, .pFileName = "up.txt"}))
            Assert.True(lInfo.pFileExists)
            ' pFileLength equals the byte count of the upload.
            Assert.Equal(lContent.Length, lInfo.pFileLength)

            File.WriteAllBytes(_server.pFolder & "Out/down.txt", lContent)
            ' A download reads from Out/, where the test wrote the file directly.
            Assert.Equal(lContent, _index.mFileToClient(_server.mSign(New NFileToClient.NModels.Request With {.pFileName = "down.txt"})).pFileContent)

            ' A name climbing out of In/ fails, and nothing is written in the parent folder.
            Assert.Equal(EResponseState.FAILED, _index.mFileToServer(_server.mSign(New NFileToServer.NModels.Request With {.pFileName = "../escaped.txt", .pFileContent = lContent})).pState)
            Assert.False(File.Exists(_server.pFolder & "escaped.txt"))
            ' A name climbing from Out/ into In/ fails too, even though that file exists.
            Assert.Equal(EResponseState.FAILED, _index.mFileToClient(_server.mSign(New NFileToClient.NModels.Request With {.pFileName = "../In/up.txt"})).pState)
        End Sub

        Private Shared Function mColumn(iName As String, iType As OdbcType) As DB.NRequest.TableColumn
            ' Every column gets size 50, which is enough for the short test names.
            Return New DB.NRequest.TableColumn With {.pName = iName, .pType = iType, .pSize = 50}
        End Function

        Private Shared Function mRow(iId As Integer, iName As String) As DB.TableRow
            Return New DB.TableRow With {.pTableCells = {New DB.TableRow.STableCell With {.Name = "Id", .Value = iId}, New DB.TableRow.STableCell With {.Name = "Name", .Value = iName}}}
        End Function

        <Fact>
        Public Sub OdbcListsTheDataSourcesAndRunsTheTableActionsInOneTransaction()
            ' BrightTest is the SQLite source registered from the ODBC configuration.
            Assert.Contains(_index.mAgentGetDatabases(_server.mSign(New NAgentGetDatabases.NModels.Request)).pDatabases, Function(q) q.pName = "BrightTest")

            Dim lTable = "Item" & Guid.NewGuid.ToString("N")
            ' The table is created outside the server through a direct ODBC connection, with a new
            ' name each run.
            Using lConnection As New OdbcConnection("Dsn=BrightTest"), lCommand As New OdbcCommand("CREATE TABLE [" & lTable & "] ([Id] INTEGER, [Name] TEXT)", lConnection)
                lConnection.Open()
                lCommand.ExecuteNonQuery()
            End Using
            Dim lColumns = {mColumn("Id", OdbcType.Int), mColumn("Name", OdbcType.VarChar)}
            Dim lExecute = Function(iActions As DB.NRequest.BaseAction()) _index.mDatabaseExecute(_server.mSign(New DB.Request With {.pOdbcName = "BrightTest", .pUserName = "user", .pUserPassword = "password", .pActions = iActions}))
            ' With iUnique the Id column is the key: existing rows are updated and others added.
            ' Without it, every row is inserted.
            Dim lToServer = Function(iRows As DB.TableRow(), iUnique As Boolean) New DB.NRequest.ActionTableToServer With {.pActionType = NDatabaseExecute.NEnums.EActionType.TABLE_TO_SERVER, .pTableName = lTable, .pColumns = lColumns, .pUniqueColumns = If(iUnique, {lColumns(0)}, Nothing), .pRows = iRows}

            ' Two rows are added, then one is updated by its unique column and a third is added.
            Dim lInsert = lExecute({lToServer({mRow(1, "one"), mRow(2, "two")}, False)})
            Assert.Equal(EResponseState.OK, lInsert.pState)
            Assert.Equal(2, CType(lInsert.pActions.Single, DB.NResponse.ActionTableToServer).pNumberOfRecordsAdded)
            Dim lUpsert = CType(lExecute({lToServer({mRow(2, "TWO"), mRow(3, "three")}, True)}).pActions.Single, DB.NResponse.ActionTableToServer)
            ' Row 2 becomes TWO as one change, and row 3 is one addition, giving {1, 1}.
            Assert.Equal({1, 1}, {lUpsert.pNumberOfRecordsChanged, lUpsert.pNumberOfRecordsAdded})

            ' A failing action (SQLite has no stored procedures) rolls back the row added before it.
            Dim lProcedure As New DB.NRequest.ActionStoredProcedure With {.pActionType = NDatabaseExecute.NEnums.EActionType.STORED_PROCEDURE, .pStoredProcedureName = "dbo.Calc", .pArguments = New DB.NRequest.ActionStoredProcedureArgument() {}}
            Assert.Equal(EResponseState.FAILED, lExecute({lToServer({mRow(4, "four")}, False), lProcedure}).pState)

            Dim lNotOne As New DB.NRequest.WhereCondition With {.pColumn = lColumns(0), .pCompareType = NDatabaseExecute.NEnums.EWhereConditionCompareType.NOT_EQUAL, .pValue = 1}
            Dim lRead = lExecute({New DB.NRequest.ActionTableToClient With {.pActionType = NDatabaseExecute.NEnums.EActionType.TABLE_TO_CLIENT, .pTableName = lTable, .pColumns = lColumns, .pWhereConditions = {lNotOne}}})
            ' Id 1 is filtered out by NOT_EQUAL, leaving the updated TWO and the added three, in
            ' that order, with no four.
            Assert.Equal({"TWO", "three"}, CType(lRead.pActions.Single, DB.NResponse.ActionTableToClient).pRows.Select(Function(q) CStr(q.pTableCells(1).Value)).ToArray)

            ' A password holding a semicolon still connects.
            Assert.Equal(EResponseState.OK, _index.mDatabaseExecute(_server.mSign(New DB.Request With {.pOdbcName = "BrightTest", .pUserName = "user", .pUserPassword = "pa;ss", .pActions = {New DB.NRequest.ActionTableToClient With {.pActionType = NDatabaseExecute.NEnums.EActionType.TABLE_TO_CLIENT, .pTableName = lTable, .pColumns = lColumns}}})).pState)
        End Sub

        <Fact>
        Public Sub LegacyServicesAnswerBesideIndex()
            ' The legacy About service reports the same assembly version as Index.
            Assert.Equal(GetType(Index).Assembly.GetName.Version.ToString, _server.mChannel(Of NCompatibility.NVersion02.NBasic.NAbout.IService)("Basic/About").mGetVersion())
            ' The Setup service returns the hosting port set by the fixture, 5201.
            Assert.Equal(NApplication.Memory.pSettings.pHostingPort, _server.mChannel(Of NCompatibility.NVersion02.NBasic.NSetup.IService)("Basic/Setup").mGetPort())

            Dim lContent = Text.Encoding.UTF8.GetBytes("legacy " & Guid.NewGuid.ToString)
            Dim lIO = _server.mChannel(Of NCompatibility.NVersion02.NIO.IService)("IO")
            ' A file uploaded through the version 02 UPLOAD directory is expected in the version
            ' 01 RECEIVE listing and download.
            Assert.True(lIO.mFileUpload(NCompatibility.NVersion02.NIO.NEnums.EDirectory.UPLOAD, New NCompatibility.NVersion02.NIO.NModels.MFile("legacy.txt", lContent)))
            Assert.Equal(lContent, lIO.mFileDownload(NCompatibility.NVersion02.NIO.NEnums.EDirectory.UPLOAD, "legacy.txt").pContent)

            Dim lVersion01 = _server.mChannel(Of NCompatibility.NVersion01.NInterfaces.IService)("Service")
            Assert.True(lVersion01.mConnectionOk())
            Assert.Contains("legacy.txt", lVersion01.mFileList(NCompatibility.NVersion01.NEnums.EDirectory.RECEIVE))
            Assert.Equal(lContent, lVersion01.mFileDownload(NCompatibility.NVersion01.NEnums.EDirectory.RECEIVE, "legacy.txt").pFileContent)
        End Sub

        <Fact>
        Public Sub RequestsAndRepliesAreWrittenUnderSoapOnlyWhileLoggingIsOn()
            ' Logged messages go into a folder per session under Soap/Session.
            Dim lFolder = BRIGHT_Framework.BS_Tools.BS_System.Application.pCurrentFolder & "Soap/Session/" & _server.pSession & "/"
            Dim lList = Function() _index.mFileList(_server.mSign(New NFileList.NModels.Request With {.pFileDirection = EFileDirection.TOCLIENT}))
            ' Only logged files for the NFileList action are counted.
            Dim lFiles = Function() If(Directory.Exists(lFolder), Directory.GetFiles(lFolder, "*-NFileList-*.xml"), {})
            lList()
            ' With logging off, as the fixture leaves it, the first call writes nothing.
            Assert.Empty(lFiles())

            ' Logging is on for exactly one call. Finally turns it off again even if the call
            ' throws, so other tests write no logs.
            NApplication.Memory.pSettings.pLogEnabled = True
            Try
                lList()
            Finally
                NApplication.Memory.pSettings.pLogEnabled = False
            End Try
            ' Sorting by name puts -RQ before -RS, since Q sorts before S, so element 0 is the
            ' request and element 1 the reply.
            Dim lWritten = lFiles().OrderBy(Function(q) q).ToArray
            Assert.Equal(2, lWritten.Length)
            Assert.EndsWith("-RQ.xml", lWritten(0))
            ' The request file names the operation, and the reply file carries the response's
            ' pFileNames field.
            Assert.Contains("mFileList", File.ReadAllText(lWritten(0)))
            Assert.EndsWith("-RS.xml", lWritten(1))
            Assert.Contains("pFileNames", File.ReadAllText(lWritten(1)))
        End Sub

    End Class
End Namespace
