' Shows a message dialog whose icon, text, buttons and sound depend on pMode, and lets the caller
' read the clicked button from pResult. mOnLoad reads pMode, pMessage, pTimeout and pNoSound, so
' they must be set before the form loads. Each step first lays the form out over the previous
' form's bounds, then fills its icon, text, buttons and captions, and starts the optional
' auto-close timer. A button click stores the result and closes the form. CONFIRMATION_DOUBLE
' keeps the form open after the first Yes and asks again before closing. The auto-close timer runs
' on a pool thread, so its callback moves the close onto the UI thread, and FormClosed disposes
' the timer.
Imports System.Threading
Imports BRIGHT_Framework.NDevice.NSounds
Imports BRIGHT_Framework.NDevice.NSounds.NEnums
Namespace BRIGHT_Framework.NWindows.NForms.NTemplates
Public Class Message
    Inherits BRIGHT_Framework.NWindows.NForms.NTemplates.Base

    Enum EMode
        CONFIRMATION_SINGLE = 0
        CONFIRMATION_DOUBLE = 1
        FAILED = 2
        INFORMATION = 3
        OK = 4
        WARNING = 5
    End Enum

    Enum EResult
        NOTSET = 0
        OK = 1
        YES = 2
        NO = 3
    End Enum

    'preperties
    Private _previous As Form
    Private _mode As [EMode]
    Private _message As String
    ''' <summary>
    ''' Whether the first Yes of a double confirmation has been seen; mOnLoad resets it to False.
    ''' </summary>
    Private _double As Boolean
    ''' <summary>
    ''' Stays NOTSET until a button is clicked, so a form closed by the timer or the control box
    ''' reports NOTSET.
    ''' </summary>
    Private _result As [EResult]
    ''' <summary>
    ''' -1 disables auto-close; any other value is the due time in milliseconds passed to the
    ''' one-shot Threading.Timer.
    ''' </summary>
    Private _timeout As Integer = -1
    Private _noSound As Boolean = False
    ''' <summary>
    ''' Created in mLoadTimeout and disposed in hOnClosedTimeout.
    ''' </summary>
    Private WithEvents _timeoutcloseTimer As System.Threading.Timer

    ''' <summary>
    ''' mLoadBounds runs first because mLoadNavigation sizes the buttons from Me.Width after
    ''' mLoadBounds has capped it at 500.
    ''' </summary>
    Protected Overrides Sub mOnLoad(ByVal iPrevious As Form)
        _previous = iPrevious
        mLoadBounds()

        mLoadIcon()
        mLoadMessage()
        mLoadNavigation()
        mLoadTranslation()
        mLoadTimeout()
        mLoadIcon()

        _double = False

        If _noSound = False Then
            Select Case _mode
                Case EMode.FAILED
                    Sounds.mPlay(ESound.FAILED)
                Case EMode.INFORMATION
                    Sounds.mPlay(ESound.OK)
                Case EMode.OK
                    Sounds.mPlay(ESound.OK)
                Case EMode.WARNING
                    Sounds.mPlay(ESound.WARNING)
                Case EMode.CONFIRMATION_SINGLE
                    Sounds.mPlay(ESound.WARNING)
                Case EMode.CONFIRMATION_DOUBLE
                    Sounds.mPlay(ESound.WARNING)
            End Select
        End If

        Handler.DoEvents()
        Thread.Sleep(1)
        Handler.DoEvents()

        MyBase.mOnLoad(iPrevious)
    End Sub

    ''' <summary>
    ''' On each activation, confirmations focus No and all other modes focus OK, so pressing Enter
    ''' picks that button.
    ''' </summary>
    Public Sub hon() Handles Me.Activated
        Select Case _mode
            Case EMode.CONFIRMATION_DOUBLE
                wBtnNo.Focus()
            Case EMode.CONFIRMATION_SINGLE
                wBtnNo.Focus()
            Case EMode.FAILED
                wBtnOk.Focus()
            Case EMode.INFORMATION
                wBtnOk.Focus()
            Case EMode.OK
                wBtnOk.Focus()
            Case EMode.WARNING
                wBtnOk.Focus()
        End Select
    End Sub

    Protected Sub hOnNavigate(ByVal iSender As Object, ByVal iEventArgs As System.EventArgs) Handles wBtnOk.Click, wBtnNo.Click, wBtnYes.Click
        If iSender Is wBtnOk Then
            _result = Message.EResult.OK
        End If
        If iSender Is wBtnNo Then
            _result = Message.EResult.NO
        End If
        If iSender Is wBtnYes Then
            _result = Message.EResult.YES
        End If

        ' The sender must be the framework Button type; its pForm is the form that gets closed.
        Dim oForm As Form = CType(CType(iSender, BRIGHT_Framework.NWindows.NControls.Button).pForm, Form)
        Select Case _mode
            Case EMode.CONFIRMATION_DOUBLE
                ' First Yes: result goes back to NOTSET, mode becomes CONFIRMATION_SINGLE and the
                ' question changes, and the form stays open. The next Yes then goes through the
                ' CONFIRMATION_SINGLE branch, closing with YES; No closes at once with NO.
                If _result = EResult.YES Then
                    If _double = False Then
                        _result = EResult.NOTSET
                        _mode = Message.EMode.CONFIRMATION_SINGLE

                        wLblMessage.Text = ValteVio.Language.CONFIRM_ARE_YOU_SURE + "?"
                        ' This swaps the sides set in mLoadNavigation, so a second click where Yes
                        ' just was now hits No.
                        wBtnYes.Dock = DockStyle.Left
                        wBtnNo.Dock = DockStyle.Right
                        _double = True

                    Else
                        oForm.Close()
                    End If
                Else
                    oForm.Close()
                End If
            Case EMode.CONFIRMATION_SINGLE
                oForm.Close()
            Case EMode.FAILED
                oForm.Close()
            Case EMode.INFORMATION
                oForm.Close()
            Case EMode.OK
                oForm.Close()
            Case EMode.WARNING
                oForm.Close()
        End Select
    End Sub

    ''' <summary>
    ''' Called by the timer on a pool thread. When InvokeRequired, it calls itself again on the UI
    ''' thread and ignores the exceptions raised if the form is already disposed or has no handle.
    ''' </summary>
    Private Sub hTimeoutClose()
        If Me.InvokeRequired = True Then
            Try
                Me.Invoke(New Action(AddressOf hTimeoutClose))
            Catch ex As ObjectDisposedException
            Catch ex As InvalidOperationException
            End Try

            Exit Sub
        End If

        If Me.IsDisposed = False Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Dispose and clear the timer so its callback cannot fire after the form is gone.
    ''' </summary>
    Private Sub hOnClosedTimeout(ByVal iSender As Object, ByVal iEventArgs As FormClosedEventArgs) Handles Me.FormClosed
        If _timeoutcloseTimer IsNot Nothing Then
            _timeoutcloseTimer.Dispose()
            _timeoutcloseTimer = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Any exception, such as _previous being Nothing, is swallowed and leaves the form's defaults.
    ''' </summary>
    Private Sub mLoadBounds()
        Try
            Me.Bounds = _previous.Bounds
            Me.WindowState = FormWindowState.Normal

            Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
            Me.ControlBox = True

            Me.TopMost = _previous.TopMost
            Me.MinimizeBox = _previous.MinimizeBox
            Me.MaximizeBox = _previous.MaximizeBox
            Me.Icon = _previous.Icon
            ' Caps each side at 500. For example, a 1024x768 previous form gives 500x500.
            Me.Width = If(Me.Width > 500, 500, Me.Width)
            Me.Height = If(Me.Height > 500, 500, Me.Height)

            Me.StartPosition = FormStartPosition.CenterParent

            Dim oWidth As Integer = 0

            oWidth += wPnlIcon.Height
            oWidth += wPnlMessage.Height
            oWidth += wPnlNavigation.Height

            ' oWidth holds the sum of the three panel heights. For example, 500 - (64 + 200 + 50)
            ' = 186, halved to 93 for the whitespace panel.
            wPnlWhiteSpace.Height = CInt((Me.Bounds.Height - oWidth) / 2)

            ' Copies ShowInTaskbar from the previous form. The property is looked up on this type
            ' and read from _previous.
            Dim oPropInfo As System.Reflection.PropertyInfo = Me.GetType().GetProperty("ShowInTaskbar")
            If oPropInfo IsNot Nothing Then
                oPropInfo.SetValue(Me, oPropInfo.GetValue(_previous, Nothing), Nothing)
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub mLoadIcon()
        Select Case _mode
            Case EMode.FAILED
                wImgState.pImage = BRIGHT_Framework.NImages.Images.EImages.SHIELDFAILED
            Case EMode.INFORMATION
                wImgState.pImage = BRIGHT_Framework.NImages.Images.EImages.SHIELDINFORMATION
            Case EMode.OK
                wImgState.pImage = BRIGHT_Framework.NImages.Images.EImages.SHIELDOK
            Case EMode.WARNING
                wImgState.pImage = BRIGHT_Framework.NImages.Images.EImages.SHIELDWARNING
            Case EMode.CONFIRMATION_SINGLE
                wImgState.pImage = BRIGHT_Framework.NImages.Images.EImages.SHIELDCONFIRMATION
            Case EMode.CONFIRMATION_DOUBLE
                wImgState.pImage = BRIGHT_Framework.NImages.Images.EImages.SHIELDCONFIRMATION
        End Select

        ' Centres the image in its panel. For example, (300 - 48) / 2 = 126.
        wImgState.Left = CInt((wPnlIcon.Width - wImgState.Width) / 2)
    End Sub

    Private Sub mLoadMessage()
        wLblMessage.Text = _message
        wLblMessage.Left = 0
        wLblMessage.TextAlign = ContentAlignment.TopCenter
    End Sub

    Private Sub mLoadTimeout()
        If _timeout <> -1 Then
            ' Period Timeout.Infinite makes it fire once after _timeout milliseconds.
            _timeoutcloseTimer = New System.Threading.Timer(New TimerCallback(AddressOf hTimeoutClose), Nothing, _timeout, Timeout.Infinite)
        End If
    End Sub

    Private Sub mLoadNavigation()
        ' Resets the result so an earlier result does not carry over when the form is loaded
        ' again.
        _result = EResult.NOTSET

        wBtnNo.Visible = False
        wBtnOk.Visible = False
        wBtnYes.Visible = False

        Select Case _mode
            Case EMode.FAILED
                wBtnOk.Visible = True
            Case EMode.INFORMATION
                wBtnOk.Visible = True
            Case EMode.OK
                wBtnOk.Visible = True
            Case EMode.WARNING
                wBtnOk.Visible = True
            Case EMode.CONFIRMATION_SINGLE
                wBtnNo.Visible = True
                wBtnYes.Visible = True
            Case EMode.CONFIRMATION_DOUBLE
                wBtnNo.Visible = True
                wBtnYes.Visible = True
        End Select

        ' Yes is docked right and No left, each half the form width. For example, 500 gives 250
        ' each.
        wBtnYes.Dock = DockStyle.Right
        wBtnYes.Width = CInt(Me.Width / 2)
        wBtnNo.Dock = DockStyle.Left
        wBtnNo.Width = CInt(Me.Width / 2)
    End Sub

    Private Sub mLoadTranslation()
        wBtnOk.pText = ValteVio.Language.GENERAL_OK
        wBtnNo.pText = ValteVio.Language.GENERAL_NO
        wBtnYes.pText = ValteVio.Language.GENERAL_YES
    End Sub

    Public Property pMode() As [EMode]
        Get
            Return _mode
        End Get
        Set(ByVal value As [EMode])
            _mode = value
        End Set
    End Property

    Public Property pMessage() As String
        Get
            Return _message
        End Get
        Set(ByVal value As String)
            _message = value

            ' When the text begins and ends with a double quote, those two quotes are removed
            ' and doubled quotes collapse. For example, "He said ""no""" becomes He said "no".
            If _message IsNot Nothing Then
                Dim iIndex As Integer = _message.IndexOf(""""c)
                Dim iIndexLast As Integer = _message.LastIndexOf(""""c)

                ' iIndex <> iIndexLast leaves a lone quote character unchanged, because its first
                ' and last index are both 0.
                If iIndex = 0 AndAlso iIndexLast = _message.Length - 1 AndAlso iIndex <> iIndexLast Then
                    _message = _message.Substring(1, _message.Length - 2)
                    _message = _message.Replace("""""", """")
                End If
            End If
        End Set
    End Property

    Public Property pTimeout() As Integer
        Get
            Return _timeout
        End Get
        Set(ByVal value As Integer)
            _timeout = value
        End Set
    End Property

    Public Property pNoSound() As Boolean
        Get
            Return _noSound
        End Get
        Set(ByVal value As Boolean)
            _noSound = value
        End Set
    End Property

    Public ReadOnly Property pResult() As [EResult]
        Get
            Return _result
        End Get
    End Property

    Private Function mGetParams() As CreateParams
        Dim oCreateParams As CreateParams = MyBase.CreateParams

        ' Adds the &H200 bit to the window class style that the base class supplies. Windows Forms
        ' reads CreateParams when the window handle is created.
        oCreateParams.ClassStyle = oCreateParams.ClassStyle Or &H200

        Return oCreateParams
    End Function

    Protected Overrides ReadOnly Property CreateParams() As CreateParams
        Get
            Return mGetParams()
        End Get
    End Property
End Class
End Namespace
