' Provides a base window that lays out its own header and footer and moves between screens.
' Navigation runs from mGoTo to the target's mShow, then mOnInit once and mOnLoad, which either
' blocks in ShowDialog or shows the target and hides the caller through mOnUnload. Wait, Message
' and PhoneCode overlays are fetched from Handler and shown as dialogs on top of the current form.
' Header and footer layout is recomputed from the private fields on each paint and resize, so
' property setters only store values. _isInitialized is shared between the Load handler and mShow
' so that initialization runs once, whichever of them comes first.
Imports BRIGHT_Framework.BS_Tools.BS_System
Imports BRIGHT_Framework.NWindows.NForms.NTemplates
Imports Lib_Log = BRIGHT_Framework_Lib_Log
Imports Enums = BRIGHT_Framework_Lib_Log.NEnums

Namespace BRIGHT_Framework.NWindows.NForms
Public Class Form

#Region "Constructor"

    ''' <summary>
    ''' Designer controls are created before registration, so Handler receives a fully built form.
    ''' </summary>
    Public Sub New()
        'Everything will be 'overwriten' by OnPaint or others
        Me.InitializeComponent()
        Handler.mRegister(Me)
    End Sub

    ''' <summary>
    ''' When the form was shown through mShow, mOnInit has already run and the flag makes this a
    ''' no-op; otherwise this is where initialization happens.
    ''' </summary>
    Private Sub hOnLoad() Handles MyBase.Load
        Try
            'If Forms already Closed OnInit...
            If _isInitialized Then Return
            'Initialize Form(s)...
            Me.mOnInit()
        Catch ex As Exception
            ' Failures are logged and shown with a plain MsgBox rather than mMessage, which needs
            ' the Message form to be reachable.
            Lib_Log.Log.mWrite(Enums.EState.FAILED, ex)
            MsgBox("Failed onload event: " & ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

#End Region

#Region "Virtual Events"

    'Header/Footer
    Protected Overridable Sub mOnInit()
        ' Header and footer are laid out before the panels are resized, and the flag is set last,
        ' so an exception leaves the form uninitialized and a later mShow retries.
        mInitHeader()
        mInitFooter()
        mInitSizes()
        _isInitialized = True
    End Sub

    ''' <summary>
    ''' Set only by mOnLoad; it stays Nothing for a form reached through mGoTo with iWithoutReload,
    ''' because that path never calls mOnLoad.
    ''' </summary>
    Public ReadOnly Property pPrevious() As Form
        Get
            'Return the previous form
            Return _previous
        End Get
    End Property

    Private _previous As Form

    ''' <summary>
    ''' iPrevious must not be Nothing, since both branches use it. In the dialog branch ShowDialog
    ''' blocks until this form closes, and both TopMost values are then restored; the previous form
    ''' stays visible and is not unloaded.
    ''' </summary>
    Protected Overridable Sub mOnLoad(iPrevious As Form)
        _previous = iPrevious
        If _isDialog Then
            Dim lTopMost As Boolean = Me.TopMost
            Dim lTopMostBefore As Boolean = iPrevious.TopMost
            Me.TopMost = True
            iPrevious.TopMost = False
            Me.ShowDialog()
            iPrevious.TopMost = lTopMostBefore
            Me.TopMost = lTopMost
        Else
            'Show first
            Me.Show()
            'Unload previous
            iPrevious.mOnUnload(Me)
            'Bring this form to the front
            Me.BringToFront()
            'Set focus to this form
            Me.Focus()
        End If
        'Set focus
        mLoadFocus()
    End Sub

    ''' <summary>
    ''' Hook run after every base paint, not once, with the PaintEventArgs passed in as plain
    ''' EventArgs.
    ''' </summary>
    Protected Overridable Sub mAfterLoad(iEventArgs As EventArgs)
    End Sub

    ''' <summary>
    ''' Default unload only hides the form; iNext is available to overrides that need to know where
    ''' navigation goes.
    ''' </summary>
    Protected Overridable Sub mOnUnload(iNext As Form)
        Me.Hide()
    End Sub

#End Region

#Region "Delegates"

    Private Delegate Sub dPreLoad(ByVal iBaseForm As Form)

#End Region

#Region "Subs and Functions"

    ''' <summary>
    ''' Header and footer are re-laid out before each base paint, so changes to the header or footer
    ''' properties appear on the next repaint.
    ''' </summary>
    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        Try
            mInitHeader()
            mInitFooter()
            MyBase.OnPaint(e)
            mAfterLoad(e)
        Catch ex As ObjectDisposedException
            ' A paint that arrives while the form is being torn down is ignored.
            Return
        Catch ex As Exception
            Lib_Log.Log.mWrite(Enums.EState.FAILED, ex)
            If Not Me.IsDisposed Then mMessage(NTemplates.Message.EMode.FAILED, "Failed OnPaint form '" & Me.Name & "'.")
        End Try
    End Sub

    Protected Overrides Sub OnClosing(e As ComponentModel.CancelEventArgs)
        ' Set before the base raises Closing, so handlers already see it as True, and nothing in
        ' this class clears it afterwards.
        _isClosing = True
        MyBase.OnClosing(e)
    End Sub

    Protected Overrides Sub OnClosed(e As System.EventArgs)
        Try
            ' Only non-dialog forms call Handler.mExit; dialogs such as Message close without it.
            If Not Me.pIsDialog Then Handler.mExit()
            MyBase.OnClosed(e)
        Catch ex As Exception
            Lib_Log.Log.mWrite(Enums.EState.FAILED, ex)
            mMessage(NTemplates.Message.EMode.FAILED, "Failed OnClosed form '" & Me.Name & "'.")
        End Try
    End Sub

    Protected Overrides Sub OnResize(e As EventArgs)
        MyBase.OnResize(e)
        ' A resize moves the header label and refreshes panel and button sizes, but the footer
        ' waits for the next paint.
        mInitHeader()
        mInitSizes()
    End Sub

    ''' <summary>
    ''' Signature fits an event handler, so it can be wired directly to a control event. Candidates
    ''' come from the flattened list of all nested controls, so TabIndex values from different
    ''' containers are compared with each other. Example: with focus at TabIndex 3 and candidates at
    ''' 1, 2 and 5, this picks 2.
    ''' </summary>
    Public Sub mTabPrevious(iControl As System.Windows.Forms.Control, iEvent As EventArgs)
        'Find the previous active control in the tab collection, starting from the tabindex of the focused control
        Dim lPrevious As System.Windows.Forms.Control = mGetControls() _
            .Where(Function(q) TypeOf (q) Is System.Windows.Forms.Control) _
            .Select(Function(q) CType(q, System.Windows.Forms.Control)) _
            .Where(Function(q) q.TabStop AndAlso q.Visible AndAlso q.Enabled) _
            .OrderBy(Function(q) q.TabIndex) _
            .Select(Function(q) CType(q, System.Windows.Forms.Control)) _
            .Where(Function(q) q.TabIndex < iControl.TabIndex) _
            .Select(Function(q) CType(q, System.Windows.Forms.Control)) _
            .LastOrDefault
        'Set focus to previous control
        If lPrevious Is Nothing Then Return
        lPrevious.Focus()
    End Sub

    ''' <summary>
    ''' Mirror of mTabPrevious: the first candidate above the current TabIndex wins, so with focus
    ''' at 3 and candidates at 1, 2 and 5 it picks 5, and at the highest index nothing happens.
    ''' </summary>
    Public Sub mTabNext(iControl As System.Windows.Forms.Control, iEvent As EventArgs)
        'Find the next active control in the tab collection, starting from the tabindex of the focused control
        Dim lNext As System.Windows.Forms.Control = mGetControls() _
            .Where(Function(q) TypeOf (q) Is System.Windows.Forms.Control) _
            .Select(Function(q) CType(q, System.Windows.Forms.Control)) _
            .Where(Function(q) q.TabStop AndAlso q.Visible AndAlso q.Enabled) _
            .OrderBy(Function(q) q.TabIndex) _
            .Select(Function(q) CType(q, System.Windows.Forms.Control)) _
            .Where(Function(q) q.TabIndex > iControl.TabIndex) _
            .Select(Function(q) CType(q, System.Windows.Forms.Control)) _
            .FirstOrDefault
        'Set focus to next control
        If lNext Is Nothing Then Return
        lNext.Focus()
    End Sub

    ''' <summary>
    ''' Returns the result of mTurnOn, or False if any step throws.
    ''' </summary>
    Public Overridable Function mWaitOn() As Boolean
        Dim lReturn As Boolean = False
        Try
            With Handler.mGetForm(Of NTemplates.Wait)()
                'Set wait's previous 
                .pPrevious = Me
                'Do not make me the top most, otherwise wait will not show!
                Me.TopMost = False
                'Turn on wait
                lReturn = .mTurnOn(Me)
                'DoEvents, allow form to be set 
                Handler.DoEvents()
            End With
        Catch ex As Exception
            Lib_Log.Log.mWrite(Enums.EState.FAILED, ex)
        End Try
        Return lReturn
    End Function

    ''' <summary>
    ''' Focus goes back to this form after the overlay is turned off, so input resumes here.
    ''' </summary>
    Public Overridable Function mWaitOff() As Boolean
        Dim lReturn As Boolean = False
        Try
            With Handler.mGetForm(Of NTemplates.Wait)()
                'Set wait's previous
                .pPrevious = Me
                'Turn off wait
                lReturn = .mTurnOff()
                'DoEvents, allow form to be set 
                Handler.DoEvents()
                'Bring this form to the front
                Me.BringToFront()
                'Set focus to this form
                Me.Focus()
            End With
        Catch ex As Exception
            Lib_Log.Log.mWrite(Enums.EState.FAILED, ex)
        End Try
        Return lReturn
    End Function

    ''' <summary>
    ''' Blocks until the user or the timeout closes the message, because mGoTo with iDialog True
    ''' ends in ShowDialog. Returns NOTSET if anything throws before the result is read.
    ''' </summary>
    Public Overridable Function mMessage(iMode As NTemplates.Message.EMode, iMessage As String,
                                         Optional iTimeout As Integer = -1, Optional iNoSound As Boolean = False) _
                               As NTemplates.Message.EResult
        Dim lReturn As Message.EResult = NTemplates.Message.EResult.NOTSET
        Try
            'Set wait's to background
            Dim lWait As NTemplates.Wait = Handler.mGetForm(Of NTemplates.Wait)()
            With lWait
                'Do not make me the top most because this will lead to display errors of this form
                .TopMost = False
                Handler.DoEvents()
            End With
            'Create the message
            Dim lMessage As NTemplates.Message = Handler.mGetForm(Of NTemplates.Message)()
            With lMessage
                'Set properties
                .pMode = iMode
                ' Properties are set before mGoTo so the message form can use them when it loads.
                .pMessage = iMessage
                .pTimeout = iTimeout
                .pNoSound = iNoSound
                'Go to the created message form as dialog
                mGoTo(lMessage, False, True)
                'DoEvents, allow form to be set 
                Handler.DoEvents()
            End With
            'Bring waith to the top after the message is closed
            lWait.TopMost = True
            Handler.DoEvents()
            'Set the return value is message result
            lReturn = lMessage.pResult
        Catch ex As Exception
            Lib_Log.Log.mWrite(Enums.EState.FAILED, ex)
        End Try
        Return lReturn
    End Function

    ''' <summary>
    ''' Same overlay sequence as mMessage, but with no input and the PhoneCode form's result; NOTSET
    ''' on failure.
    ''' </summary>
    Public Overridable Function mShowPhoneCode() As NTemplates.PhoneCode.EResult
        Dim lReturn As PhoneCode.EResult = NTemplates.PhoneCode.EResult.NOTSET
        Try
            'Set wait's to background
            Dim lWait As NTemplates.Wait = Handler.mGetForm(Of NTemplates.Wait)()
            With lWait
                'Do not make me the top most because this will lead to display errors of this form
                .TopMost = False
                Handler.DoEvents()
            End With
            'Create the message
            Dim lPhoneCode As NTemplates.PhoneCode = Handler.mGetForm(Of NTemplates.PhoneCode)()
            With lPhoneCode
                'Go to the created message form as dialog
                mGoTo(lPhoneCode, False, True)
                'DoEvents, allow form to be set 
                Handler.DoEvents()
            End With
            'Bring waith to the top after the message is closed
            lWait.TopMost = True
            Handler.DoEvents()
            'Set the return value is message result
            lReturn = lPhoneCode.pResult
        Catch ex As Exception
            Lib_Log.Log.mWrite(Enums.EState.FAILED, ex)
        End Try
        Return lReturn
    End Function

    ''' <summary>
    ''' Resolves the target by type through Handler. The form is returned even when it is this form
    ''' and no navigation happened.
    ''' </summary>
    Public Function mGoTo(Of GForm As Form)() As GForm
        Dim lGoToForm As Form = Nothing
        Try
            'Load form and goto form
            lGoToForm = Handler.mGetForm(GetType(GForm))
            'Implement the 'Goto' form method
            If lGoToForm IsNot Nothing AndAlso lGoToForm IsNot Me Then mGoTo(lGoToForm)
        Catch ex As Exception
            Lib_Log.Log.mWrite(Enums.EState.FAILED, ex)
            MsgBox("Failed goging to form '" & GetType(GForm).FullName & "'.", MsgBoxStyle.Critical)
        End Try
        Return lGoToForm
    End Function

    ''' <summary>
    ''' pIsDialog is set before the target loads, so mOnLoad picks the dialog branch and OnClosed
    ''' skips Handler.mExit. With iWithoutReload the target is shown without mOnInit, mOnLoad or
    ''' focus selection, and pPrevious is not updated.
    ''' </summary>
    Public Sub mGoTo(iForm As Form, Optional iWithoutReload As Boolean = False,
                     Optional iDialog As Boolean = False)
        Try
            'Implement the 'Goto' form method
            If iForm Is Nothing OrElse iForm Is Me Then Return
            iForm.pIsDialog = iDialog
            If iWithoutReload Then
                'Show beetwen form
                iForm.Show()
                'Unload previous
                mOnUnload(iForm)
                'Bring this form to the front
                iForm.BringToFront()
                'Set focus to this form
                iForm.Focus()
            Else
                'Show form one
                If Not iForm.mShow(Me) Then Return
            End If
            'Allow form to be set
            Handler.DoEvents()
        Catch ex As Exception
            Lib_Log.Log.mWrite(Enums.EState.FAILED, ex)
            mMessage(NTemplates.Message.EMode.FAILED, "Failed goging to form '" & iForm.Name & "'.")
        End Try
    End Sub

    ''' <summary>
    ''' Initializes the form if its Load event has not done so yet, then loads it. Returns True only
    ''' when mOnLoad completes; for a dialog that happens only after the dialog has closed.
    ''' </summary>
    Protected Friend Overridable Function mShow(iPrevious As Form) As Boolean
        Dim lReturn As Boolean = False
        Try
            'Initialize and Load
            If Not _isInitialized Then Me.mOnInit()
            'Load the form
            Me.mOnLoad(iPrevious)
            lReturn = True
        Catch ex As Exception
            Lib_Log.Log.mWrite(Enums.EState.FAILED, ex)
            mMessage(NTemplates.Message.EMode.FAILED, "Failed showing form '" & iPrevious.Name & "'.")
        End Try
        Return lReturn
    End Function

    ''' <summary>
    ''' Wraps mOnUnload with logging and a failure message.
    ''' </summary>
    Protected Friend Overridable Sub mHide(iNext As Form)
        Try
            'Load the form
            Me.mOnUnload(iNext)
        Catch ex As Exception
            Lib_Log.Log.mWrite(Enums.EState.FAILED, ex)
            mMessage(NTemplates.Message.EMode.FAILED, "Failed hiding form '" & iNext.Name & "'.")
        End Try
    End Sub

    ''' <summary>
    ''' Returns the first button marked default in the depth-first control order, or Nothing if
    ''' there is none.
    ''' </summary>
    Protected Friend Function mGetDefaultButton() As NControls.Button
        Return Me.mFind(Of NControls.Button).Where(Function(q) q.pIsDefault).FirstOrDefault()
    End Function

    ''' <summary>
    ''' Collects matches of GControl at any nesting depth, in parent-before-child order; the result
    ''' is an empty list when nothing matches.
    ''' </summary>
    Protected Function mFind(Of GControl As Control)() As IList(Of GControl)
        Dim lReturn As IList(Of GControl) = New List(Of GControl)
        For Each lControl As Control In mGetControls()
            If TypeOf (lControl) Is GControl Then lReturn.Add(CType(lControl, GControl))
        Next
        Return lReturn
    End Function

    ''' <summary>
    ''' Focused is true only for the control that holds the focus itself, so a container whose child
    ''' has the focus is passed over; returns Nothing when no control in this form has it.
    ''' </summary>
    Protected Function mFocused() As Control
        Dim lFocusedControl As Control = Nothing
        For Each lControl As Control In mGetControls()
            If Not lControl.Focused Then Continue For
            lFocusedControl = lControl
            Exit For
        Next
        Return lFocusedControl
    End Function

    Private Sub mInitHeader()
        'Get current Panel size
        Dim lPanelSize As Size = wPnlHeader.Size
        Dim lMeasures As SizeF = SizeF.Empty
        'Measure the string.. So we can calculate the correct width
        Using b As New Bitmap(100, 100), g = Graphics.FromImage(b)
            lMeasures = g.MeasureString(_headerTitle, wLblHeaderTitle.Font)
        End Using
        'Calculate location depending the wanted alignment 
        Dim lLocation As New Point(0, 0)
        ' Offsets are rounded to whole pixels when assigned. Example: a 400 wide panel with text
        ' 121.5 wide and TopCenter gives X = 278.5 / 2, which becomes 139. TopLeft and any value
        ' not listed keep (0, 0), and text wider than the panel gives a negative offset.
        Select Case _headerAlign
            Case ContentAlignment.TopCenter : lLocation.X = (lPanelSize.Width - lMeasures.Width) / 2
            Case ContentAlignment.TopRight : lLocation.X = lPanelSize.Width - lMeasures.Width
            Case ContentAlignment.MiddleLeft : lLocation.Y = (lPanelSize.Height - lMeasures.Height) / 2
            Case ContentAlignment.MiddleCenter
                lLocation.X = (lPanelSize.Width - lMeasures.Width) / 2
                lLocation.Y = (lPanelSize.Height - lMeasures.Height) / 2
            Case ContentAlignment.MiddleRight
                lLocation.X = lPanelSize.Width - lMeasures.Width
                lLocation.Y = (lPanelSize.Height - lMeasures.Height) / 2
            Case ContentAlignment.BottomLeft : lLocation.Y = lPanelSize.Height - lMeasures.Height
            Case ContentAlignment.BottomCenter
                lLocation.X = (lPanelSize.Width - lMeasures.Width) / 2
                lLocation.Y = lPanelSize.Height - lMeasures.Height
            Case ContentAlignment.BottomRight
                lLocation.X = lPanelSize.Width - lMeasures.Width
                lLocation.Y = lPanelSize.Height - lMeasures.Height
        End Select
        'Initialize header
        wPnlHeader.Visible = _headerVisible
        ' Doubling the ampersand makes the label show it literally instead of treating it as a
        ' mnemonic marker.
        wLblHeaderTitle.Text = _headerTitle?.Replace("&", "&&")
        wLblHeaderTitle.Dock = DockStyle.None
        wLblHeaderTitle.Width = lPanelSize.Width
        wLblHeaderTitle.Height = lPanelSize.Height
        wLblHeaderTitle.Left = lLocation.X
        wLblHeaderTitle.Top = lLocation.Y
    End Sub

    Private Sub mInitFooter()
        wPnlFooter.Visible = _footerVisible
        wLblFooterCopyright.Visible = _footerEnableCopyright
        ' Each footer label gets half the form width, rounded down, so a form 801 wide gives
        ' labels 400 wide.
        wLblFooterCopyright.Width = Math.Floor(Me.Width / 2)
        wLblFooterVersion.Visible = _footerEnableVersion
        wLblFooterVersion.Width = Math.Floor(Me.Width / 2)
        wLblFooterVersion.Text = Application.pVersion
    End Sub

    ''' <summary>
    ''' Walks all descendants, parents before children: panels recompute their size, and buttons are
    ''' invalidated so they repaint.
    ''' </summary>
    Private Sub mInitSizes(Optional iParent As Control = Nothing)
        Dim lParent As Control = iParent
        If lParent Is Nothing Then lParent = Me
        For Each lControl As Control In lParent.Controls
            If TypeOf (lControl) Is NControls.Panel Then CType(lControl, NControls.Panel).mUpdateSize()
            If TypeOf (lControl) Is NControls.Button Then lControl.Invalidate()
            mInitSizes(lControl)
        Next
    End Sub

    ''' <summary>
    ''' Looks only at the form's direct children and focuses the one with the lowest TabIndex that
    ''' can take focus; if none qualifies, the form itself takes focus.
    ''' </summary>
    Private Sub mLoadFocus()
        Dim lFocusedControl As Control = Me.Controls _
                                           .Cast(Of Object)() _
                                           .Where(Function(q) TypeOf (q) Is Control) _
                                           .Select(Function(q) CType(q, Control)) _
                                           .Where(Function(q) q.TabStop AndAlso q.Visible AndAlso q.Enabled) _
                                           .OrderBy(Function(q) q.TabIndex) _
                                           .Select(Function(q) CType(q, Control)) _
                                           .FirstOrDefault
        If lFocusedControl Is Nothing Then
            Me.Focus()
        Else
            lFocusedControl.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Builds a new depth-first list on each call, each control followed by all of its descendants;
    ''' a parent with no children yields an empty list.
    ''' </summary>
    Private Function mGetControls(Optional iParent As Control = Nothing) As IList(Of Control)
        Dim lReturn As New List(Of Control)
        Dim lParent As Control = iParent
        If lParent Is Nothing Then lParent = Me
        For Each iControl In lParent.Controls
            lReturn.Add(CType(iControl, Control))
            lReturn.AddRange(mGetControls(CType(iControl, Control)))
        Next
        Return lReturn
    End Function

#End Region

#Region "Properties"

    Public Overridable Property pHeaderVisible As Boolean
        Get
            Return _headerVisible
        End Get
        Set
            _headerVisible = Value
        End Set
    End Property

    Private _headerVisible As Boolean

    ''' <summary>
    ''' The value is also the window caption. Update repaints at once only when the caption actually
    ''' changed, while the header label itself changes on the next paint or resize.
    ''' </summary>
    Public Overridable Property pHeaderTitle As String
        Get
            Return _headerTitle
        End Get
        Set
            'Set new value
            _headerTitle = Value
            'If diff then update
            If Not (Me.Text = Value) Then
                'Set window's titel
                Me.Text = Value
                'Update
                Me.Update()
            End If
        End Set
    End Property

    Private _headerTitle As String

    Public Overridable Property pHeaderAlign As ContentAlignment
        Get
            Return _headerAlign
        End Get
        Set
            _headerAlign = Value
        End Set
    End Property

    ''' <summary>
    ''' With the TopLeft default, mInitHeader places the title at the panel's origin.
    ''' </summary>
    Private _headerAlign As ContentAlignment = ContentAlignment.TopLeft

    Public Overridable Property pFooterVisible As Boolean
        Get
            Return _footerVisible
        End Get
        Set
            _footerVisible = Value
        End Set
    End Property

    Private _footerVisible As Boolean

    Public Overridable Property pFooterEnableCopyright As Boolean
        Get
            Return _footerEnableCopyright
        End Get
        Set
            _footerEnableCopyright = Value
        End Set
    End Property

    Private _footerEnableCopyright As Boolean = True

    Public Overridable Property pFooterEnableVersion As Boolean
        Get
            Return _footerEnableVersion
        End Get
        Set
            _footerEnableVersion = Value
        End Set
    End Property

    Private _footerEnableVersion As Boolean = True

    Public ReadOnly Property pIsInitialized As Boolean
        Get
            Return _isInitialized
        End Get
    End Property

    ''' <summary>
    ''' Set only at the end of mOnInit, and used both by the Load handler and by mShow.
    ''' </summary>
    Private _isInitialized As Boolean

    Public Property pIsDialog As Boolean
        Get
            Return _isDialog
        End Get
        Set
            _isDialog = Value
        End Set
    End Property

    Private _isDialog As Boolean

    Public ReadOnly Property pIsClosing As Boolean
        Get
            Return _isClosing
        End Get
    End Property

    Private _isClosing As Boolean

#End Region

End Class
End Namespace
