Imports System.Threading
Imports RenvoRa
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

        Public Sub New(iServer As Server4.ServerFixture)
            ' As Login stores them, beside the program; the server runs without SSL. Here the server
            ' shares that Settings.ini, and applies [Hosting] when it first loads its settings.
            NApplication.Settings.pServerAddress = "127.0.0.1"
            NApplication.Settings.pServerPort = "5201"
            Dim lIni As String = IO.Path.Combine(BRIGHT_Framework.BS_Tools.BS_System.Application.pCurrentFolder, "Settings.ini")
            BRIGHT_Framework_Lib_Ini.Ini.mSet(lIni, "BRIGHT-NET-Library", "SslEnabled", "false")
            BRIGHT_Framework_Lib_Ini.Ini.mSet(lIni, "Hosting", "SSL", "False")
        End Sub

        ''' <summary>
        ''' Runs a window's work on the tests' UI thread without a synchronization context, as the
        ''' program's start sets it (Mono's HTTP client would wait on the busy UI thread).
        ''' </summary>
        Private Shared Sub mOnUi(iAction As Action)
            WinForms.Ui.Run(Sub()
                                Dim lContext = SynchronizationContext.Current
                                WF.WindowsFormsSynchronizationContext.AutoInstall = False
                                SynchronizationContext.SetSynchronizationContext(Nothing)
                                Try
                                    iAction()
                                Finally
                                    SynchronizationContext.SetSynchronizationContext(lContext)
                                    WF.WindowsFormsSynchronizationContext.AutoInstall = True
                                End Try
                            End Sub)
        End Sub

        <Fact>
        Public Sub LoginConnectsWithTheCredentialsTheServerChecksAndFailsWhereNoServerIs()
            Assert.True(NApplication.Memory.pClient(True).mConnect())
            NApplication.Settings.pServerPort = "5209"
            Try
                Assert.False(NApplication.Memory.pClient(True).mConnect())
            Finally
                NApplication.Settings.pServerPort = "5201"
            End Try
        End Sub

        <Fact>
        Public Sub GeneralLoadsTheServersSettingsAndSavesWhatIsChanged()
            Dim lSettings = BriroVia.NApplication.Memory.pSettings
            Dim lLogging As Boolean = lSettings.pLogEnabled
            mOnUi(Sub()
                      Dim lHost = WinForms.Ui.NewHost()
                      Dim lGeneral = lHost.mGoTo(Of NWindows.NSettings.General)()
                      Assert.Equal(lSettings.pHostingSsl, WinForms.Ui.Find(Of WF.CheckBox)(lGeneral, "wChbSslValue").Checked)
                      Assert.Equal(CStr(lSettings.pHostingPort), WinForms.Ui.Find(Of WF.TextBox)(lGeneral, "wTxtPortValue").Text)
                      Dim lLoggingBox = WinForms.Ui.Find(Of WF.CheckBox)(lGeneral, "wChbLoggingEnabled")
                      Assert.Equal(lLogging, lLoggingBox.Checked)
                      lLoggingBox.Checked = Not lLogging
                      WinForms.Ui.Find(Of C.Button)(lGeneral, "wBtnSave").mClick(False)
                  End Sub)
            Try
                Assert.Equal(Not lLogging, lSettings.pLogEnabled)
            Finally
                lSettings.pLogEnabled = lLogging
            End Try
        End Sub

        <Fact>
        Public Sub MonitorShowsTheServersRequestsAndClearEmptiesTheView()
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

        Private Shared Function mFind(Of GControl As WF.Control)(iWindow As WF.Control, iName As String) As GControl
            Return WinForms.Ui.Find(Of GControl)(iWindow, iName)
        End Function

        Private Shared Sub mChoose(iWindow As WF.Control, iName As String, iText As String)
            Dim lBox = mFind(Of WF.ComboBox)(iWindow, iName)
            lBox.SelectedItem = lBox.Items.Cast(Of Object).Single(Function(q) q.ToString = iText)
        End Sub

        <Fact>
        Public Sub ClientsAboutAndDatabasesShowWhatTheServerAnswers()
            Dim lClient = NApplication.Memory.pClient(True)
            Assert.True(lClient.mConnect())
            mOnUi(Sub()
                      Dim lHost = WinForms.Ui.NewHost()
                      Dim lClients = mFind(Of C.Grid)(lHost.mGoTo(Of NWindows.Clients)(), "wDgrOverview")
                      Assert.Contains(CType(lClients.DataSource, IEnumerable).Cast(Of Object), Function(q) CallByName(q, "pGuid", CallType.Get) = lClient.pClientGUID)
                      Assert.Equal(GetType(BriroVia.Index).Assembly.GetName.Version.ToString, mFind(Of WF.Label)(lHost.mGoTo(Of NWindows.About)(), "wLblServerValue").Text)
                      Dim lDatabases = mFind(Of C.Grid)(lHost.mGoTo(Of NWindows.NSettings.Databases)(), "wDgrOverview")
                      Assert.Equal(lClient.mGetDatabases().Count, CType(lDatabases.DataSource, IList).Count)
                  End Sub)
        End Sub

        <Fact>
        Public Sub PrintDevicesAndTemplatesAreAddedAndEditedAndATestJobReachesThePrinter()
            Dim lKey = Guid.NewGuid.ToString("N")
            Dim lFile = IO.Path.GetTempFileName()
            Dim lTemplateFile = IO.Path.GetTempFileName()
            IO.File.WriteAllText(lTemplateFile, "^XA^FD" & lKey & "^FS^XZ")
            Dim lPrinter = Server4.ServerFixture.mStartStandIn("ZebraPrinter.exe", "5213 """ & lFile & """", 5213)
            Try
                mOnUi(Sub()
                          Dim lDevice = WinForms.Ui.NewHost().mGoTo(Of NWindows.NSettings.NPrint.Device)()
                          mFind(Of WF.TextBox)(lDevice, "wTxtDescriptionValue").Text = "Zebra " & lKey
                          mFind(Of WF.TextBox)(lDevice, "wTxtAddressValue").Text = "127.0.0.1"
                          mFind(Of WF.TextBox)(lDevice, "wTxtPortValue").Text = "1"
                          mChoose(lDevice, "wCbbBrightCodeValue", "ZEBRA")
                          mFind(Of C.Button)(lDevice, "wBtnSave").mClick(False)
                          ' Edit the row just added: the port becomes the stand-in printer's.
                          Dim lGrid = mFind(Of C.Grid)(lDevice, "wDgrOverview")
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
                Assert.Equal(5213, lDevices.Single().pPort)
                For lTry = 1 To 30
                    If IO.File.ReadAllText(lFile).EndsWith(Chr(12)) Then Exit For
                    Thread.Sleep(100)
                Next
                Assert.Equal("^XA^FD" & lKey & "^FS^XZ" & Chr(12), IO.File.ReadAllText(lFile))
            Finally
                lPrinter.Kill()
            End Try
        End Sub

        <Fact>
        Public Sub WeighDevicesShowTheLiveWeightOfTheScale()
            Dim lKey = Guid.NewGuid.ToString("N")
            Dim lScale = Server4.ServerFixture.mStartStandIn("Scale.exe", "5212 12.5 0.5 12.0", 5212)
            Try
                mOnUi(Sub()
                          Dim lWeigh = WinForms.Ui.NewHost().mGoTo(Of NWindows.NSettings.NWeigh.Device)()
                          mFind(Of WF.TextBox)(lWeigh, "wTxtDescriptionValue").Text = "Scale " & lKey
                          mFind(Of WF.TextBox)(lWeigh, "wTxtAddressValue").Text = "127.0.0.1"
                          mFind(Of WF.TextBox)(lWeigh, "wTxtPortValue").Text = "5212"
                          mChoose(lWeigh, "wCbbBrightCodeValue", "NAWI")
                          mFind(Of C.Button)(lWeigh, "wBtnSave").mClick(False)
                          Dim lRow = CType(mFind(Of C.Grid)(lWeigh, "wDgrOverview").DataSource, IEnumerable).Cast(Of NWindows.NSettings.NWeigh.Device.SDevice).Single(Function(q) q.pDescription = "Scale " & lKey)
                          ' The server answers 0 until its polling has read the scale.
                          For lTry = 1 To 300
                              If lRow.pWeight = 12.5D Then Exit For
                              WinForms.Ui.Pump(100)
                          Next
                          ' Leaving the window stops its polling.
                          lWeigh.mGoTo(Of NWindows.Settings)()
                          Assert.Equal(12.5D, lRow.pWeight)
                      End Sub)
            Finally
                lScale.Kill()
            End Try
        End Sub

        <Fact>
        Public Sub DiagnosticShowsWhatItFindsOfTheServiceAndTheFirewall()
            mOnUi(Sub()
                      Dim lDiagnostic = WinForms.Ui.NewHost().mGoTo(Of NWindows.Diagnostic)()
                      ' Mono lists no services and has no firewall object: both read as not found.
                      Assert.Equal(ValteVio.Language.COMMUNICATION_FAILED_SERVICENOTFOUND.Replace("[SERVICE]", "BRIGHT-Net"), mFind(Of WF.Label)(lDiagnostic, "wLblServiceState").Text)
                      Assert.Equal(ValteVio.Language.COMMUNICATION_FAILED_FIREWALLNOTFOUND.Replace("[SERVICE]", "BRIGHT-Net"), mFind(Of WF.Label)(lDiagnostic, "wLblFirewallState").Text)
                  End Sub)
        End Sub

        <Fact>
        Public Sub LanguageSetsTheCultureWhoseTextsAreRead()
            Dim lCulture = Threading.Thread.CurrentThread.CurrentCulture, lUiCulture = Threading.Thread.CurrentThread.CurrentUICulture
            Try
                ValteVio.NControllers.Language.mSet(ValteVio.NEnums.ELanguage.DE)
                Assert.Equal("de-DE", ValteVio.NControllers.Language.mGetGlobalization().Name)
                Assert.Equal("de-DE", Threading.Thread.CurrentThread.CurrentCulture.Name)
                ' No German texts are shipped: the neutral ones stand in.
                Assert.Equal("Log on", ValteVio.Language.GENERAL_LOGON)
                Assert.Equal("fr-FR", ValteVio.NControllers.Language.mGetGlobalization(ValteVio.NEnums.ELanguage.FR).Name)
            Finally
                Threading.Thread.CurrentThread.CurrentCulture = lCulture
                Threading.Thread.CurrentThread.CurrentUICulture = lUiCulture
            End Try
        End Sub

    End Class
End Namespace
