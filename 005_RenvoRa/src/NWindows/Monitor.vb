' Polls the client once per second for communication requests and lists each one in a list view,
' newest at the top, with an icon and a translated description taken from an action table. Init
' builds that table and the image list, adapts the window and back button to monitor mode
' (`Memory.pMonitor`), and creates the timer. Load shows the log button only when the agent's
' settings report logging enabled, starts the timer and runs a first refresh; unload stops the
' timer. Each refresh passes `_fromSerialno`, the highest serial number seen so far, to
' `mGetRequests`.
Imports BRIGHT_Framework.NImages
Imports BRIGHT_Framework_Lib_Log
Imports ValteVio
Imports BRIGHT_Framework.NWindows
Imports BRIGHT_Framework.NWindows.NForms
Imports PeltaTix.NCommunication
Imports PeltaTix.NCommunication.NService
Imports RenvoRa.NApplication

Namespace NWindows
Public Class Monitor
    Inherits NControls.Basic

#Region "Types, Variables & Structures"
    ''' <summary>
    ''' Pairs an image-list key with the text shown for one request action; the key must be one of
    ''' those added in `mInitIcons`.
    ''' </summary>
    Private Class SRequestAction
        Public Icon As String
        Public Description As String

        Public Sub New(iIcon As String, iDescription As String)
            Icon = iIcon
            Description = iDescription
        End Sub
    End Class

    ''' <summary>
    ''' Filled by `mInitActions` and read for each request row in `mRefreshRequests`; actions
    ''' missing from it are shown with the CROSS icon and the "unknown" text.
    ''' </summary>
    Private ReadOnly _actions As IDictionary(Of ERequestAction, SRequestAction) = New Dictionary(Of ERequestAction, SRequestAction)
    Private _client As Client
    ''' <summary>
    ''' Declared WithEvents so that `hOnTick` receives its Tick events; the instance is created in
    ''' `mInitTimer`.
    ''' </summary>
    Private WithEvents _timer As Timer
    ''' <summary>
    ''' Nothing until the first non-empty batch arrives, so the first call to `mGetRequests` gets
    ''' Nothing; after that it holds the batch's highest serial number, or 0 once that maximum
    ''' reaches `Integer.MaxValue`.
    ''' </summary>
    Private _fromSerialno As Integer?
    ''' <summary>
    ''' Created once on the first comment and shared by every comment row.
    ''' </summary>
    Private _commentFont As Font
#End Region

#Region "Form"
    ''' <summary>
    ''' The action table and icons must exist before load calls `mRefreshRequests`, and the timer
    ''' must exist before `mLoadTimer` starts it.
    ''' </summary>
    Protected Overrides Sub mOnInit()
        mInitActions()
        mInitFullscreen()
        mInitTimer()
        mInitBack()
        mInitIcons()
        mInitTranslation()

        MyBase.mOnInit()
    End Sub

    Protected Overrides Sub mOnLoad(iPrevious As BRIGHT_Framework.NWindows.NForms.Form)
        mLoadLog()
        mLoadTimer()
        mLoadRequests()

        MyBase.mOnLoad(iPrevious)
    End Sub

    Protected Overrides Sub mOnUnload(iNext As BRIGHT_Framework.NWindows.NForms.Form)
        mUnloadTimer()

        MyBase.mOnUnload(iNext)
    End Sub
#End Region

#Region "Timer"
    ''' <summary>
    ''' Fires every 1000 ms while the form is loaded, so each tick makes one `mGetRequests` round
    ''' trip.
    ''' </summary>
    Protected Sub hOnTick(iSender As Object, iEventArgs As EventArgs) Handles _timer.Tick
        mRefreshRequests()
    End Sub
#End Region

#Region "Handles"
    Private Sub hOnBack(sender As Object, e As EventArgs) Handles wBtnBack.Click
        ' In monitor mode the form is the whole application, so this button exits; this matches
        ' the Power icon and Exit text set by `mInitBack`.
        If (Memory.pMonitor) Then
            Handler.mExit()
        Else
            mGoTo(Of Menu)()
        End If
    End Sub

    ''' <summary>
    ''' Only the displayed rows are removed; `_fromSerialno` keeps its value.
    ''' </summary>
    Private Sub hOnClear(sender As Object, e As EventArgs) Handles wBtnClear.Click
        wLvwMonitor.Items.Clear()
        wLvwMonitor.Refresh()
    End Sub

    Private Sub hOnLog(iSender As Object, iEventArgs As EventArgs) Handles wBtnLog.Click
        mGoTo(Of NSettings.General)()
    End Sub
#End Region
#Region "Method"
    Private Sub mInitActions()
        Try
            ' Clearing first lets the method run again without `Add` throwing on duplicate keys.
            _actions.Clear()

            _actions.Add(ERequestAction.AgentDeletePrintDevice, New SRequestAction("AGENT", Language.COMMUNICATION_ACTION_AGENTDELETEPRINTDEVICE))
            _actions.Add(ERequestAction.AgentDeletePrintTemplate, New SRequestAction("AGENT", Language.COMMUNICATION_ACTION_AGENTDELETEPRINTTEMPLATE))
            _actions.Add(ERequestAction.AgentDeleteWeighDevice, New SRequestAction("AGENT", Language.COMMUNICATION_ACTION_AGENTDELETEWEIGHDEVICE))
            _actions.Add(ERequestAction.AgentGetAbout, New SRequestAction("AGENT", Language.COMMUNICATION_ACTION_AGENTGETABOUT))
            _actions.Add(ERequestAction.AgentGetClients, New SRequestAction("AGENT", Language.COMMUNICATION_ACTION_AGENTGETCLIENTS))
            _actions.Add(ERequestAction.AgentGetDatabases, New SRequestAction("AGENT", Language.COMMUNICATION_ACTION_AGENTGETDATABASES))
            _actions.Add(ERequestAction.AgentGetPrintDevices, New SRequestAction("AGENT", Language.COMMUNICATION_ACTION_AGENTGETPRINTDEVICES))
            _actions.Add(ERequestAction.AgentGetPrintTemplates, New SRequestAction("AGENT", Language.COMMUNICATION_ACTION_AGENTGETPRINTTEMPLATES))
            _actions.Add(ERequestAction.AgentGetRequests, New SRequestAction("AGENT", Language.COMMUNICATION_ACTION_AGENTGETREQUESTS))
            _actions.Add(ERequestAction.AgentGetSettings, New SRequestAction("AGENT", Language.COMMUNICATION_ACTION_AGENTGETSETTINGS))
            _actions.Add(ERequestAction.AgentGetWeighDevices, New SRequestAction("AGENT", Language.COMMUNICATION_ACTION_AGENTGETWEIGHDEVICES))
            _actions.Add(ERequestAction.AgentSavePrintDevice, New SRequestAction("AGENT", Language.COMMUNICATION_ACTION_AGENTSAVEPRINTDEVICE))
            _actions.Add(ERequestAction.AgentSavePrintTemplate, New SRequestAction("AGENT", Language.COMMUNICATION_ACTION_AGENTSAVEPRINTTEMPLATE))
            _actions.Add(ERequestAction.AgentSaveSettings, New SRequestAction("AGENT", Language.COMMUNICATION_ACTION_AGENTSAVESETTINGS))
            _actions.Add(ERequestAction.AgentSaveWeighDevice, New SRequestAction("AGENT", Language.COMMUNICATION_ACTION_AGENTSAVEWEIGHDEVICE))

            _actions.Add(ERequestAction.DatabaseExecute, New SRequestAction("DATABASE", Language.COMMUNICATION_ACTION_DATABASEEXECUTE))

            _actions.Add(ERequestAction.FileInfo, New SRequestAction("FILE", Language.COMMUNICATION_ACTION_FILEINFO))
            _actions.Add(ERequestAction.FileList, New SRequestAction("FILE", Language.COMMUNICATION_ACTION_FILELIST))
            _actions.Add(ERequestAction.FileToClient, New SRequestAction("FILE", Language.COMMUNICATION_ACTION_FILETOCLIENT))
            _actions.Add(ERequestAction.FileToServer, New SRequestAction("FILE", Language.COMMUNICATION_ACTION_FILETOSERVER))

            _actions.Add(ERequestAction.PrintJob, New SRequestAction("PRINTER", Language.COMMUNICATION_ACTION_PRINTJOB))

            _actions.Add(ERequestAction.SessionClose, New SRequestAction("SESSION", Language.COMMUNICATION_ACTION_SESSIONCLOSE))
            _actions.Add(ERequestAction.SessionOpen, New SRequestAction("SESSION", Language.COMMUNICATION_ACTION_SESSIONOPEN))

            _actions.Add(ERequestAction.WeighMeasurement, New SRequestAction("SCALE", Language.COMMUNICATION_ACTION_WEIGHMEASUREMENT))

            _actions.Add(ERequestAction.Test, New SRequestAction("AGENT", Language.GENERAL_TEST))

            ' Checks that every enum value except Undefined has an entry. A gap is logged as
            ' critical and shown to the user, but start-up continues.
            For Each _action As ERequestAction In [Enum].GetValues(GetType(ERequestAction))
                If (_action <> ERequestAction.Undefined) Then
                    If (Not _actions.ContainsKey(_action)) Then
                        Dim _message = "RequestAction '" & _action.ToString & "' isn`t initialized."
                        Log.mWrite(NEnums.EState.Critical, _message)
                        MsgBox(_message, MsgBoxStyle.Exclamation)
                    End If
                End If
            Next
        Catch _exception As Exception
            ' Any exception here, such as a duplicate key passed to `Add`, leaves the table partly
            ' filled.
            Log.mWrite(NEnums.EState.Critical, _exception)
            MsgBox("Failed initializing request actions.", MsgBoxStyle.Critical)
        End Try
    End Sub
    Private Sub mInitFullscreen()
        If (Memory.pMonitor) Then
            ' Monitor mode runs maximized with the normal caption buttons.
            WindowState = FormWindowState.Maximized
            FormBorderStyle = FormBorderStyle.FixedSingle
            ControlBox = True
            MinimizeBox = True
            MaximizeBox = True
        End If
    End Sub
    Private Sub mInitTimer()
        _timer = New Timer
        _timer.Interval = 1000
    End Sub
    Private Sub mInitBack()
        If (Memory.pMonitor) Then
            wBtnBack.pImage = Images.EImages.Power
            wBtnBack.pText = Language.GENERAL_EXIT
        Else
            wBtnBack.pImage = Images.EImages.Back
            wBtnBack.pText = Language.GENERAL_BACK
        End If
    End Sub
    Private Sub mInitIcons()
        ' CROSS is the fallback icon for actions that have no entry in `_actions`.
        wIlsIcons.Images.Add("CROSS", Images.mGet(Images.EImages.Power, 15, 15))
        wIlsIcons.Images.Add("SESSION", Images.mGet(Images.EImages.Session, 15, 15))
        wIlsIcons.Images.Add("AGENT", Images.mGet(Images.EImages.Settings, 15, 15))
        wIlsIcons.Images.Add("FILE", Images.mGet(Images.EImages.File, 15, 15))
        wIlsIcons.Images.Add("SCALE", Images.mGet(Images.EImages.Scale, 15, 15))
        wIlsIcons.Images.Add("PRINTER", Images.mGet(Images.EImages.Printer, 15, 15))
        wIlsIcons.Images.Add("DATABASE", Images.mGet(Images.EImages.Database, 15, 15))
    End Sub
    Private Sub mInitTranslation()
        pHeaderTitle = Language.GENERAL_MONITOR

        ' Repeats the choice made in `mInitBack`, so both methods decide the button text from the
        ' same flag.
        wBtnBack.pText = If(Memory.pMonitor, Language.GENERAL_EXIT, Language.GENERAL_BACK)

        wBtnClear.pText = Language.GENERAL_CLEAR
        wBtnLog.pText = Language.GENERAL_LOGGING + " " + Language.GENERAL_ENABLED
    End Sub

    Private Sub mLoadLog()
        ' Hidden first, so a Nothing response or disabled logging both leave the button hidden.
        wBtnLog.Visible = False
        Dim _response As AgentGetSettings_Response = Memory.pClient().mGetSettings()

        If (_response IsNot Nothing) Then
            If (_response.pLogEnabled) Then
                wBtnLog.Visible = True
            End If
        End If
    End Sub
    Private Sub mLoadTimer()
        _timer.Start()
    End Sub
    Private Sub mLoadRequests()
        mRefreshRequests()
    End Sub

    Private Sub mRefreshRequests()
        Dim _requests = Memory.pClient().mGetRequests(_fromSerialno)

        If (_requests IsNot Nothing) Then
            ' Sorted ascending because each row is inserted at index 0. For example, serials 5, 3,
            ' 4 are sorted to 3, 4, 5 and inserted in that order, which leaves the list reading 5,
            ' 4, 3.
            _requests = (From _request In _requests Order By _request.pSerialno Select _request).ToList

            For Each _request In _requests
                ' The monitor's own polling calls are AgentGetRequests requests, and skipping them
                ' keeps those calls out of the list.
                If (_request.pAction = ERequestAction.AgentGetRequests) Then
                    Continue For
                End If

                Dim _item As New ListViewItem
                ' Formats the timestamp as, for example, "07-03-2024 14:05:09", followed by " - "
                ' and the description.
                _item.Text = String.Format("{0:dd-MM-yyyy HH:mm:ss}", _request.pDateTime)
                _item.Text &= " - "

                If _actions.ContainsKey(_request.pAction) Then
                    Dim _action = _actions(_request.pAction)

                    _item.ImageKey = _action.Icon
                    _item.Text &= _action.Description
                Else
                    _item.ImageKey = "CROSS"
                    _item.Text &= Language.GENERAL_UNKNOWN
                End If

                wLvwMonitor.Items.Insert(0, _item)

                ' The comment row goes to index 1, directly under the request row just inserted at
                ' index 0; later inserts at index 0 push the pair down together.
                If (_request.pComment IsNot Nothing AndAlso _request.pComment.Length > 0) Then
                    Dim _subItem As New ListViewItem
                    ' Created lazily as 8 pt italic in the default item font family, then reused
                    ' by every later comment row.
                    If (_commentFont Is Nothing) Then _commentFont = New Font(_subItem.Font.FontFamily, 8, FontStyle.Italic)
                    _subItem.Font = _commentFont
                    _subItem.Text = _request.pComment
                    wLvwMonitor.Items.Insert(1, _subItem)
                End If
            Next

            If (wLvwMonitor.Columns.Count > 0) Then
                ' Keeps the single column 5 px narrower than the control.
                wLvwMonitor.Columns(0).Width = wLvwMonitor.Width - 5
            End If

            If (_requests.Count > 0) Then
                ' The maximum is taken over the whole batch, including the skipped
                ' AgentGetRequests entries. When it equals `Integer.MaxValue`, the cursor goes
                ' back to 0.
                _fromSerialno = (From _r In _requests Select _r.pSerialno).Max
                If (_fromSerialno = Integer.MaxValue) Then _fromSerialno = 0
            End If
            ' Forces a full garbage collection after every batch that is not Nothing, which
            ' happens about once per second.
            GC.Collect()
        End If
    End Sub

    Private Sub mUnloadTimer()
        ' Stops polling while another form is shown; the next `mOnLoad` starts the timer again and
        ' refreshes at once.
        _timer.Stop()
    End Sub
#End Region
End Class
End Namespace
