Imports System.ComponentModel
Imports System.Threading
Imports BRIGHT_Framework.NImages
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
            ' As Login stores them, beside the program; the server runs without SSL.
            NApplication.Settings.pServerAddress = "127.0.0.1"
            NApplication.Settings.pServerPort = "5201"
            BRIGHT_Framework_Lib_Ini.Ini.mSet(IO.Path.Combine(BRIGHT_Framework.BS_Tools.BS_System.Application.pCurrentFolder, "Settings.ini"), "BRIGHT-NET-Library", "SslEnabled", "false")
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

        <Fact>
        Public Sub DiagnosticTakesItsNotFoundPathsWhereThereIsNoServiceManagerOrFirewall()
            Assert.Null(NApplication.Service.mIsRunning(NApplication.Settings.pServiceName))
            ' Under Mono creating the COM firewall would abort the process.
            Assert.Null(NApplication.Firewall.mIsOpen(5201))
        End Sub

        <Fact>
        Public Sub EveryWindowTextIconAndResourceIsThere()
            Assert.Equal("Log on", ValteVio.Language.GENERAL_LOGON)
            For Each lImage As Images.EImages In [Enum].GetValues(GetType(Images.EImages))
                If lImage <> Images.EImages.NOTSET Then Assert.NotNull(Images.mGet(lImage))
            Next
            Dim lWindows = GetType(NWindows.Index).Assembly.GetTypes().Where(Function(q) q.IsSubclassOf(GetType(WF.Form))).ToList()
            Assert.Equal(15, lWindows.Count)
            For Each lWindow In lWindows
                Assert.IsType(Of Drawing.Icon)(New ComponentResourceManager(lWindow).GetObject("$this.Icon"))
            Next
            Dim lIcons As New WF.ImageList()
            lIcons.ImageStream = CType(New ComponentResourceManager(GetType(NWindows.Clients)).GetObject("wIlsIcons.ImageStream"), WF.ImageListStreamer)
            Assert.Equal(3, lIcons.Images.Count)
        End Sub

    End Class
End Namespace
