Imports System.Threading
Imports RenvoRa
Imports ERequestAction = BriroVia.NData.NEnums.ERequestAction
Imports C = BRIGHT_Framework.NWindows.NControls
Imports WF = System.Windows.Forms

Namespace Admin
    ''' <summary>
    ''' The admin program's jobs through its own classes and windows, against the server the tests'
    ''' "Server" collection starts on 127.0.0.1:5201 (in this process, so what it stored is checked
    ''' in its memory).
    ''' </summary>
    <Collection("Server")>
    Public Class AdminTests

        ''' <summary>
        ''' The fixture shared by the "Server" collection; the Monitor test uses its pIndex and
        ''' mSign to read, in this process, the requests the server has recorded.
        ''' </summary>
        Private ReadOnly _server As Server.ServerFixture

        ''' <summary>
        ''' xUnit makes a new instance for each test, so this resets the client's stored address and
        ''' port before every test, whatever an earlier test typed into Login.
        ''' </summary>
        Public Sub New(iServer As Server.ServerFixture)
            _server = iServer
            ' As Login stores them, beside the program; the server runs without SSL. Here the server
            ' shares that Settings.ini, and applies [Hosting] when it first loads its settings.
            NApplication.Settings.pServerAddress = "127.0.0.1"
            NApplication.Settings.pServerPort = "5201"
            Dim lIni As String = IO.Path.Combine(BRIGHT_Framework.BS_Tools.BS_System.Application.pCurrentFolder, "Settings.ini")
            ' Both the client library's section and the server's [Hosting] section are set to no
            ' SSL, so the client and the server in this process agree on plain connections.
            BRIGHT_Framework_Lib_Ini.Ini.mSet(lIni, "BRIGHT-NET-Library", "SslEnabled", "false")
            BRIGHT_Framework_Lib_Ini.Ini.mSet(lIni, "Hosting", "SSL", "False")
        End Sub

        ''' <summary>
        ''' Runs a window's work on the tests' UI thread without a synchronization context, as the
        ''' program's start sets it (Mono's HTTP client would wait on the busy UI thread).
        ''' </summary>
        Private Shared Sub mOnUi(iAction As Action)
            ' The lambda keeps the UI thread's current context, removes it for the action and puts
            ' it back afterwards.
            WinForms.Ui.Run(Sub()
                                Dim lContext = SynchronizationContext.Current
                                ' With AutoInstall on, creating the first control would install a
                                ' WindowsFormsSynchronizationContext again and undo the
                                ' SetSynchronizationContext(Nothing) below.
                                WF.WindowsFormsSynchronizationContext.AutoInstall = False
                                SynchronizationContext.SetSynchronizationContext(Nothing)
                                Try
                                    iAction()
                                Finally
                                    ' Restored in Finally, so a failed assertion inside iAction
                                    ' does not leave the shared UI thread without its context for
                                    ' later tests.
                                    SynchronizationContext.SetSynchronizationContext(lContext)
                                    WF.WindowsFormsSynchronizationContext.AutoInstall = True
                                End Try
                            End Sub)
        End Sub

        ''' <summary>
        ''' While the timer it returns runs, answers each message box: one titled iTitle with its button
        ''' iButton (Mono's texts), any other is closed. iSeen gets their titles.
        ''' </summary>
        Private Shared Function mAnswer(iTitle As String, iButton As String, iSeen As List(Of String)) As WF.Timer
            ' A Windows Forms timer ticks on the UI thread, so it fires only while a message loop
            ' pumps there, such as the modal loop of the message box it is meant to answer.
            Dim lTimer As New WF.Timer With {.Interval = 200}
            AddHandler lTimer.Tick, Sub()
                                        ' Takes the first visible open form whose type is nested
                                        ' in MessageBox, which is how the message box forms are
                                        ' recognised here.
                                        Dim lBox = WF.Application.OpenForms.Cast(Of WF.Form).FirstOrDefault(Function(q) q.Visible AndAlso q.GetType.DeclaringType Is GetType(WF.MessageBox))
                                        If lBox IsNot Nothing Then
                                            iSeen.Add(lBox.Text)
                                            ' A button is found only when the box's title equals
                                            ' iTitle. For example, with GENERAL_FAILED and "OK", a
                                            ' box with that title gets OK clicked, and a box with
                                            ' any other title finds no button and is closed.
                                            Dim lButton = lBox.Controls.OfType(Of WF.Button).FirstOrDefault(Function(q) lBox.Text = iTitle AndAlso q.Text = iButton)
                                            If lButton IsNot Nothing Then lButton.PerformClick() Else lBox.Close()
                                        End If
                                    End Sub
            lTimer.Start()
            ' Callers hold the timer in a Using block, so it lives only around the clicks that
            ' raise boxes.
            Return lTimer
        End Function

        ''' <summary>The program's end closes every window and is not run twice; the next test starts the program anew.</summary>
        Private Shared Sub mStartAnew()
            ' GetField finds the field by its name only. If _closing is renamed, GetField returns
            ' Nothing and SetValue throws a NullReferenceException.
            GetType(BRIGHT_Framework.NWindows.NForms.Handler).GetField("_closing", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).SetValue(Nothing, False)
        End Sub

        <Fact>
        Public Sub StartShowsTheSplashThenLoginAndWithMonitorConnectsAtOnce()
            ' Sub Main as the program starts: the splash leads to Login, and its closing ends the program.
            mOnUi(Sub()
                      Dim lShown As WF.Form = Nothing
                      ' Tag counts the ticks, starting at 0, and bounds the wait at 300 ticks of
                      ' 200 ms, about 60 seconds.
                      Dim lTimer As New WF.Timer With {.Interval = 200, .Tag = 0}
                      AddHandler lTimer.Tick, Sub()
                                                  lTimer.Tag += 1
                                                  If TypeOf BRIGHT_Framework.NWindows.NForms.Handler.mGetCurrent() Is NWindows.Login OrElse lTimer.Tag > 300 Then
                                                      lTimer.Stop()
                                                      lShown = BRIGHT_Framework.NWindows.NForms.Handler.mGetCurrent()
                                                      ' The Index form is closed in both outcomes. Main
                                                      ' has to return for the assertion below to run, so
                                                      ' lShown then holds Login or whatever window was
                                                      ' current when the wait ran out.
                                                      BRIGHT_Framework.NWindows.NForms.Handler.mGetForm(Of NWindows.Index)().Close()
                                                  End If
                                              End Sub
                      lTimer.Start()
                      NApplication.Program.Main()
                      Assert.IsType(Of NWindows.Login)(lShown)
                  End Sub)
            ' With /monitor it connects at once to the server its Settings.ini names and shows Monitor.
            Dim lRequests = Function(iFrom As Integer) _server.pIndex.mAgentGetRequests(_server.mSign(New BriroVia.NActions.NAgentGetRequests.NModels.Request With {.pFromSerialno = iFrom})).pRequests
            ' Max throws on an empty sequence, so at least one request must already be recorded.
            ' For example, if the highest serial number is 41, later polls start at 41 and pick up
            ' the new program's requests.
            Dim lFrom = lRequests(0).Max(Function(q) q.pSerialno)
            ' The program runs as a separate mono process with /monitor. Its path is quoted so a
            ' folder with spaces still reads as one argument.
            Using lProgram = Process.Start(New ProcessStartInfo("mono", """" & IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "RenvoRa.exe") & """ /monitor") With {.UseShellExecute = False})
                Try
                    ' Connected, the Monitor window loads and asks for the settings (these tests' calls ask for requests only).
                    Dim lSeen As ERequestAction() = {}
                    ' At most 90 polls, one second apart, give the other process about 90 seconds
                    ' to start, connect and load Monitor.
                    For lTry = 1 To 90
                        lSeen = lRequests(lFrom).Select(Function(q) q.pAction).ToArray
                        If lSeen.Contains(ERequestAction.AGENT_GETSETTINGS) Then Exit For
                        Thread.Sleep(1000)
                    Next
                    Assert.Contains(ERequestAction.AGENT_GETSETTINGS, lSeen)
                Finally
                    ' The process keeps running its window, so it is killed in Finally; the Using
                    ' block then only disposes the Process object.
                    lProgram.Kill()
                End Try
            End Using
        End Sub

        <Fact>
        Public Sub LoginConnectsToTheAddressAndPortTypedInItAndCancelEndsTheProgram()
            ' Login is shown before a connection: the client the other tests left is renewed for the stored port.
            NApplication.Settings.pServerPort = "5209"
            ' Nothing listens on 5209, so the renewed client must report the server as unavailable
            ' before Login is shown.
            Assert.False(NApplication.Memory.pClient(True).mIsAvailable())
            Try
                mOnUi(Sub()
                          Dim lLogin = WinForms.Ui.NewHost().mGoTo(Of NWindows.Login)()
                          Assert.Equal("127.0.0.1", mFind(Of WF.TextBox)(lLogin, "wTxtAddressValue").Text)
                          Assert.Equal("5209", mFind(Of WF.TextBox)(lLogin, "wTxtPortValue").Text)
                          ' No server answers there: a message says so and Login stays.
                          Dim lSeen As New List(Of String)
                          Using lAnswer = mAnswer(ValteVio.Language.GENERAL_FAILED, "OK", lSeen)
                              mFind(Of C.Button)(lLogin, "wBtnLogin").mClick(False)
                              ' Exactly one box, GENERAL_FAILED, was seen for the failed
                              ' connection.
                              Assert.Equal({ValteVio.Language.GENERAL_FAILED}, lSeen)
                              Assert.Same(lLogin, BRIGHT_Framework.NWindows.NForms.Handler.mGetCurrent())

                              mFind(Of WF.TextBox)(lLogin, "wTxtAddressValue").Text = "localhost"
                              mFind(Of WF.TextBox)(lLogin, "wTxtPortValue").Text = "5201"
                              mFind(Of C.Button)(lLogin, "wBtnLogin").mClick(False)
                              ' The second login, to localhost:5201, succeeds without a box, so
                              ' the list still holds only the first title.
                              Assert.Equal(1, lSeen.Count)
                          End Using
                          Assert.IsType(Of NWindows.Menu)(BRIGHT_Framework.NWindows.NForms.Handler.mGetCurrent())
                          ' A successful login stores what was typed, not the values the
                          ' constructor set.
                          Assert.Equal({"localhost", "5201"}, {NApplication.Settings.pServerAddress, NApplication.Settings.pServerPort})

                          lLogin = CType(BRIGHT_Framework.NWindows.NForms.Handler.mGetCurrent(), BRIGHT_Framework.NWindows.NForms.Form).mGoTo(Of NWindows.Login)()
                          mFind(Of C.Button)(lLogin, "wBtnCancel").mClick(False)
                          ' Cancel disposed Login and so ran the program's end, which is why
                          ' mStartAnew runs in Finally.
                          Assert.True(lLogin.IsDisposed)
                      End Sub)
            Finally
                ' This runs whether or not the assertions passed, so a failure here does not leave
                ' the closing flag set for the next test.
                mStartAnew()
                NApplication.Settings.pServerAddress = "127.0.0.1"
                NApplication.Settings.pServerPort = "5201"
            End Try
        End Sub

        <Fact>
        Public Sub MenuLeadsToItsWindowsAndExitsOnlyAfterYes()
            Try
                mOnUi(Sub()
                          Dim lMenu = WinForms.Ui.NewHost().mGoTo(Of NWindows.Menu)()
                          For Each lButton In {"wBtnMonitor", "wBtnClients", "wBtnSettings", "wBtnAbout"}
                              mFind(Of C.Button)(lMenu, lButton).mClick(False)
                              ' Each button's name without its four-letter prefix is the window
                              ' type it opens; for example, "wBtnMonitor" becomes "Monitor".
                              Assert.Equal(lButton.Substring(4), BRIGHT_Framework.NWindows.NForms.Handler.mGetCurrent().GetType.Name)
                              ' Each pass returns to a fresh Menu, so the next button is clicked
                              ' on the current window.
                              lMenu = CType(BRIGHT_Framework.NWindows.NForms.Handler.mGetCurrent(), BRIGHT_Framework.NWindows.NForms.Form).mGoTo(Of NWindows.Menu)()
                          Next
                          Dim lSeen As New List(Of String)
                          ' lSeen is shared by both exits, so after the No and the Yes it holds
                          ' the close title twice.
                          Using lAnswer = mAnswer(ValteVio.Language.BRIGHT_GUI_CLOSE, "No", lSeen)
                              mFind(Of C.Button)(lMenu, "wBtnExit").mClick(False)
                          End Using
                          Assert.Equal({ValteVio.Language.BRIGHT_GUI_CLOSE}, lSeen)
                          Assert.False(lMenu.IsDisposed)
                          Using lAnswer = mAnswer(ValteVio.Language.BRIGHT_GUI_CLOSE, "Yes", lSeen)
                              mFind(Of C.Button)(lMenu, "wBtnExit").mClick(False)
                          End Using
                          Assert.Equal({ValteVio.Language.BRIGHT_GUI_CLOSE, ValteVio.Language.BRIGHT_GUI_CLOSE}, lSeen)
                          ' Only the Yes answer ends the program and disposes Menu.
                          Assert.True(lMenu.IsDisposed)
                      End Sub)
            Finally
                mStartAnew()
            End Try
        End Sub

        <Fact>
        Public Sub GeneralLoadsTheServersSettingsAndSavesWhatIsChanged()
            ' The server's settings object is in this process, so saving in the window is checked
            ' directly in the server's memory.
            Dim lSettings = BriroVia.NApplication.Memory.pSettings
            Dim lLogging As Boolean = lSettings.pLogEnabled
            mOnUi(Sub()
                      Dim lHost = WinForms.Ui.NewHost()
                      Dim lGeneral = lHost.mGoTo(Of NWindows.NSettings.General)()
                      Assert.Equal(lSettings.pHostingSsl, WinForms.Ui.Find(Of WF.CheckBox)(lGeneral, "wChbSslValue").Checked)
                      ' The port is compared as text because the window shows the stored number in
                      ' a TextBox.
                      Assert.Equal(CStr(lSettings.pHostingPort), WinForms.Ui.Find(Of WF.TextBox)(lGeneral, "wTxtPortValue").Text)
                      Dim lLoggingBox = WinForms.Ui.Find(Of WF.CheckBox)(lGeneral, "wChbLoggingEnabled")
                      Assert.Equal(lLogging, lLoggingBox.Checked)
                      ' Flipping the value makes the save observable. For example, if logging was
                      ' on, the box is unchecked and pLogEnabled must then read False.
                      lLoggingBox.Checked = Not lLogging
                      WinForms.Ui.Find(Of C.Button)(lGeneral, "wBtnSave").mClick(False)
                  End Sub)
            Try
                Assert.Equal(Not lLogging, lSettings.pLogEnabled)
            Finally
                ' The original value is written straight back into memory, not through the window,
                ' whether or not the assertion held.
                lSettings.pLogEnabled = lLogging
            End Try
        End Sub

        <Fact>
        Public Sub MonitorShowsTheServersRequestsAndClearEmptiesTheView()
            ' This call records at least one AGENT_GETSETTINGS request on the server, so the view
            ' below has a row ending with that action's text.
            Assert.NotNull(NApplication.Memory.pClient(True).mGetSettings())
            mOnUi(Sub()
                      Dim lHost = WinForms.Ui.NewHost()
                      Dim lMonitor = lHost.mGoTo(Of NWindows.Monitor)()
                      Dim lView = WinForms.Ui.Find(Of WF.ListView)(lMonitor, "wLvwMonitor")
                      Assert.Contains(lView.Items.Cast(Of WF.ListViewItem), Function(q) q.Text.EndsWith(ValteVio.Language.COMMUNICATION_ACTION_AGENTGETSETTINGS))
                      WinForms.Ui.Find(Of C.Button)(lMonitor, "wBtnClear").mClick(False)
                      Assert.Empty(lView.Items)
                      ' Leaving the window stops its polling.
                      lMonitor.mGoTo(Of NWindows.Menu)()
                  End Sub)
        End Sub

        ''' <summary>
        ''' A thin wrapper so the tests below can use a shorter name for WinForms.Ui.Find.
        ''' </summary>
        Private Shared Function mFind(Of GControl As WF.Control)(iWindow As WF.Control, iName As String) As GControl
            Return WinForms.Ui.Find(Of GControl)(iWindow, iName)
        End Function

        Private Shared Sub mChoose(iWindow As WF.Control, iName As String, iText As String)
            Dim lBox = mFind(Of WF.ComboBox)(iWindow, iName)
            ' Single throws when no item, or more than one item, shows iText, so a wrong list
            ' fails at the choice instead of saving another value.
            lBox.SelectedItem = lBox.Items.Cast(Of Object).Single(Function(q) q.ToString = iText)
        End Sub

        <Fact>
        Public Sub ClientsAboutAndDatabasesShowWhatTheServerAnswers()
            Dim lClient = NApplication.Memory.pClient(True)
            ' Connecting registers this client, so its GUID has to appear among the rows of the
            ' Clients grid.
            Assert.True(lClient.mConnect())
            mOnUi(Sub()
                      Dim lHost = WinForms.Ui.NewHost()
                      Dim lClients = mFind(Of C.Grid)(lHost.mGoTo(Of NWindows.Clients)(), "wDgrOverview")
                      ' The grid's row type is not named here, so pGuid is read late-bound with
                      ' CallByName.
                      Assert.Contains(CType(lClients.DataSource, IEnumerable).Cast(Of Object), Function(q) CallByName(q, "pGuid", CallType.Get) = lClient.pClientGUID)
                      ' About must show the version of the server's assembly, which is loaded in
                      ' this process.
                      Assert.Equal(GetType(BriroVia.Index).Assembly.GetName.Version.ToString, mFind(Of WF.Label)(lHost.mGoTo(Of NWindows.About)(), "wLblServerValue").Text)
                      Dim lDatabases = mFind(Of C.Grid)(lHost.mGoTo(Of NWindows.NSettings.Databases)(), "wDgrOverview")
                      ' The data sources copied into the registry before the server started (ServerFixture).
                      Assert.Contains(CType(lDatabases.DataSource, IEnumerable).Cast(Of Object), Function(q) CallByName(q, "pName", CallType.Get) = "BrightTest")
                  End Sub)
        End Sub

        <Fact>
        Public Sub PrintDevicesAndTemplatesAreAddedAndEditedAndATestJobReachesThePrinter()
            ' A fresh key per run tells this test's device, template and printed text apart from
            ' rows that other runs left stored.
            Dim lKey = Guid.NewGuid.ToString("N")
            Dim lFile = IO.Path.GetTempFileName()
            Dim lTemplateFile = IO.Path.GetTempFileName()
            IO.File.WriteAllText(lTemplateFile, "^XA^FD" & lKey & "^FS^XZ")
            Dim lPrinter = Server.ServerFixture.mStartStandIn("ZebraPrinter.exe", "5213 """ & lFile & """", 5213)
            Try
                mOnUi(Sub()
                          Dim lDevice = WinForms.Ui.NewHost().mGoTo(Of NWindows.NSettings.NPrint.Device)()
                          mFind(Of WF.TextBox)(lDevice, "wTxtDescriptionValue").Text = "Zebra " & lKey
                          mFind(Of WF.TextBox)(lDevice, "wTxtAddressValue").Text = "127.0.0.1"
                          ' The device is first saved with port 1 and then edited to 5213, so the
                          ' edit path has to store the port the test job uses.
                          mFind(Of WF.TextBox)(lDevice, "wTxtPortValue").Text = "1"
                          mChoose(lDevice, "wCbbBrightCodeValue", "ZEBRA")
                          mFind(Of C.Button)(lDevice, "wBtnSave").mClick(False)
                          ' Edit the row just added: the port becomes the stand-in printer's.
                          Dim lGrid = mFind(Of C.Grid)(lDevice, "wDgrOverview")
                          ' Single throws if the save added a second row with this description, so
                          ' the edit has to change the row rather than add one.
                          lGrid.pSelected = CType(lGrid.DataSource, IEnumerable).Cast(Of Object).Single(Function(q) CallByName(q, "pDescription", CallType.Get) = "Zebra " & lKey)
                          mFind(Of C.Button)(lDevice, "wBtnEdit").mClick(False)
                          mFind(Of WF.TextBox)(lDevice, "wTxtPortValue").Text = "5213"
                          mFind(Of C.Button)(lDevice, "wBtnSave").mClick(False)

                          Dim lTemplate = lDevice.mGoTo(Of NWindows.NSettings.NPrint.Template)()
                          mFind(Of WF.TextBox)(lTemplate, "wTxtDescriptionValue").Text = "Label " & lKey
                          mFind(Of WF.TextBox)(lTemplate, "wTxtTemplateValue").Text = lTemplateFile
                          mFind(Of C.Button)(lTemplate, "wBtnSave").mClick(False)

                          Dim lTest = lTemplate.mGoTo(Of NWindows.NSettings.NPrint.Test)()
                          mChoose(lTest, "wCbbPrintDeviceValue", "Zebra " & lKey)
                          mChoose(lTest, "wCbbPrintTemplateValue", "Label " & lKey)
                          mFind(Of C.Button)(lTest, "wBtnSend").mClick(False)
                      End Sub)
                Dim lDevices = NApplication.Memory.pClient.mGetPrintDevices().Where(Function(q) q.pDescription = "Zebra " & lKey).ToList()
                ' Single also fails if the edit stored a second device instead of changing the
                ' first.
                Assert.Equal(5213, lDevices.Single().pPort)
                For lTry = 1 To 30
                    If IO.File.ReadAllText(lFile).EndsWith(Chr(12)) Then Exit For
                    Thread.Sleep(100)
                Next
                ' The whole file must equal the template plus one form feed, which means exactly
                ' one job reached the printer.
                Assert.Equal("^XA^FD" & lKey & "^FS^XZ" & Chr(12), IO.File.ReadAllText(lFile))
            Finally
                lPrinter.Kill()
            End Try
        End Sub

        <Fact>
        Public Sub WeighDevicesShowTheLiveWeightOfTheScale()
            Dim lKey = Guid.NewGuid.ToString("N")
            ' The test expects a reading of 12.5 from the scale as it is started here.
            Dim lScale = Server.ServerFixture.mStartStandIn("Scale.exe", "5212 12.5 0.5 12.0", 5212)
            Try
                mOnUi(Sub()
                          Dim lWeigh = WinForms.Ui.NewHost().mGoTo(Of NWindows.NSettings.NWeigh.Device)()
                          mFind(Of WF.TextBox)(lWeigh, "wTxtDescriptionValue").Text = "Scale " & lKey
                          mFind(Of WF.TextBox)(lWeigh, "wTxtAddressValue").Text = "127.0.0.1"
                          mFind(Of WF.TextBox)(lWeigh, "wTxtPortValue").Text = "5212"
                          mChoose(lWeigh, "wCbbBrightCodeValue", "NAWI")
                          mFind(Of C.Button)(lWeigh, "wBtnSave").mClick(False)
                          ' The row is the grid's own SDevice object, so the window's polling
                          ' updates its pWeight in place.
                          Dim lRow = CType(mFind(Of C.Grid)(lWeigh, "wDgrOverview").DataSource, IEnumerable).Cast(Of NWindows.NSettings.NWeigh.Device.SDevice).Single(Function(q) q.pDescription = "Scale " & lKey)
                          ' The server answers 0 until its polling has read the scale.
                          For lTry = 1 To 300
                              If lRow.pWeight = 12.5D Then Exit For
                              ' Up to 300 rounds of Pump(100) let the UI thread run the window's
                              ' polling while the test waits for 12.5.
                              WinForms.Ui.Pump(100)
                          Next
                          ' Leaving the window stops its polling.
                          lWeigh.mGoTo(Of NWindows.Settings)()
                          ' Checked after leaving the window, which stops the polling, so the
                          ' value must still be 12.5 at that point.
                          Assert.Equal(12.5D, lRow.pWeight)
                      End Sub)
            Finally
                lScale.Kill()
            End Try
        End Sub

        <Fact>
        Public Sub DiagnosticProbesTheAddressAndPortTypedInLogin()
            ' Mono's service pages are WSDL; a page of the .NET kind, naming svcutil.exe, answers on 5206 instead.
            Dim lListener As New Net.HttpListener
            lListener.Prefixes.Add("http://127.0.0.1:5206/")
            lListener.Start()
            Task.Run(Sub()
                     While lListener.IsListening
                         Try
                             Dim lContext = lListener.GetContext()
                             ' Every path gets the same page, which names svcutil.exe and a ?wsdl
                             ' address on 5206 for the requested path.
                             Dim lPage = Text.Encoding.UTF8.GetBytes("svcutil.exe http://127.0.0.1:5206" & lContext.Request.Url.AbsolutePath & "?wsdl")
                             lContext.Response.OutputStream.Write(lPage, 0, lPage.Length)
                             lContext.Response.Close()
                         Catch ex As Net.HttpListenerException
                         End Try
                     End While
                 End Sub)
            Try
                mOnUi(Sub()
                          Dim lLogin = WinForms.Ui.NewHost().mGoTo(Of NWindows.Login)()
                          mFind(Of WF.TextBox)(lLogin, "wTxtPortValue").Text = "5206"
                          mFind(Of C.Button)(lLogin, "wBtnDiagnostic").mClick(False)
                          Dim lDiagnostic = BRIGHT_Framework.NWindows.NForms.Handler.mGetForm(Of NWindows.Diagnostic)()
                          Assert.Equal({"Version 01 running without SSL", "Version 02 running without SSL", "Version 03+ running without SSL"},
                                       {mFind(Of WF.Label)(lDiagnostic, "wLblVersion01State").Text, mFind(Of WF.Label)(lDiagnostic, "wLblVersion02State").Text, mFind(Of WF.Label)(lDiagnostic, "wLblVersion03State").Text})
                          ' Mono lists no services and has no firewall object: both read as not found.
                          Assert.Equal(ValteVio.Language.COMMUNICATION_FAILED_SERVICENOTFOUND.Replace("[SERVICE]", "BRIGHT-Net"), mFind(Of WF.Label)(lDiagnostic, "wLblServiceState").Text)
                          Assert.Equal(ValteVio.Language.COMMUNICATION_FAILED_FIREWALLNOTFOUND.Replace("[SERVICE]", "BRIGHT-Net"), mFind(Of WF.Label)(lDiagnostic, "wLblFirewallState").Text)
                      End Sub)
            Finally
                ' Stopping the listener makes IsListening False, which ends the serving loop. The
                ' stored port is put back to the fixture's 5201 either way.
                lListener.Stop()
                NApplication.Settings.pServerPort = "5201"
            End Try
        End Sub

        <Fact>
        Public Sub LanguageSetsTheCultureOfTheTextsAndTheNumbers()
            ' The test thread's cultures are kept because mSet changes them, as the number
            ' formatting below shows.
            Dim lCulture = Threading.Thread.CurrentThread.CurrentCulture, lUiCulture = Threading.Thread.CurrentThread.CurrentUICulture
            Try
                ValteVio.NControllers.Language.mSet(ValteVio.NEnums.ELanguage.DE)
                ' The texts are read in the UI culture, numbers written in the culture.
                Assert.Equal("de-DE", ValteVio.NControllers.Language.mGetGlobalization().Name)
                ' Decimal.ToString with no arguments uses the current culture, so de-DE gives a
                ' comma: 1.5 becomes "1,5".
                Assert.Equal("1,5", 1.5D.ToString())
                ValteVio.NControllers.Language.mSet(ValteVio.NEnums.ELanguage.EN)
                Assert.Equal("en-GB", ValteVio.NControllers.Language.mGetGlobalization().Name)
                Assert.Equal("1.5", 1.5D.ToString())
                ' Given a language as an argument, mGetGlobalization returns that language's
                ' culture; FR gives fr-FR.
                Assert.Equal("fr-FR", ValteVio.NControllers.Language.mGetGlobalization(ValteVio.NEnums.ELanguage.FR).Name)
            Finally
                Threading.Thread.CurrentThread.CurrentCulture = lCulture
                Threading.Thread.CurrentThread.CurrentUICulture = lUiCulture
            End Try
        End Sub

    End Class
End Namespace
