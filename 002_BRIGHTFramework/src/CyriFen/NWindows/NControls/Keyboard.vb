' Provides one shared on-screen keyboard that attaches itself to the Form holding a given control
' and types into whichever TextBox on that form has focus. mInstance builds the keyboard lazily,
' stretches it across the bottom of the primary screen and lays out its button panels, wiring
' character buttons to hOnChar. The current mode and caps state live in _mode and _caps and are
' pushed to every button by mUpdateButtons whenever they change and on each paint. Each edit
' rebuilds the target TextBox text around its selection, while Enter is sent as a synthesized key
' press.
Imports System.ComponentModel
Imports System.Runtime.InteropServices

#Region "Imports NameSpace"

Imports BRIGHT_Framework.NWindows.NControls.NKeyboard
Imports BRIGHT_Framework_Lib_Log

#End Region

Namespace BRIGHT_Framework.NWindows.NControls
Public Class Keyboard

#Region " Members "

    ''' <summary>
    ''' The one keyboard shared by all callers; it is replaced only when missing or disposed.
    ''' </summary>
    Private Shared INSTANCE As Keyboard

    ''' <summary>
    ''' Filled once by mInitButtons, panel by panel, so mUpdateButtons can reach every key without
    ''' walking the control tree again.
    ''' </summary>
    Private _buttons As IList(Of NKeyboard.Button) = New List(Of NKeyboard.Button)
    Private _mode As EMode
    Private _caps As Boolean

#End Region

#Region " Constructor "

    Public Sub New()

        InitializeComponent()

    End Sub

#End Region

#Region " Public functions "

    ''' <summary>
    ''' Toggles visibility and returns True after calling mShow, or False when it hid the keyboard
    ''' or no instance could be made.
    ''' </summary>
    Public Shared Function mFlip(ByVal iControl As Control, ByVal iMode As EMode, ByVal iCaps As Boolean) As Boolean

        Dim mKeyboard As Keyboard = mInstance()

        If mKeyboard Is Nothing Then
            Return False
        End If

        If mKeyboard IsNot Nothing AndAlso mKeyboard.Visible = False Then

            mShow(iControl, iMode, iCaps)
            Return True

        End If

        If mKeyboard IsNot Nothing AndAlso mKeyboard.Visible = True Then

            mHide()
            Return False

        End If

        Return False

    End Function

    ''' <summary>
    ''' Walks up from iControl to its enclosing Form; if there is none, nothing happens. Adding to
    ''' the form's Controls moves the keyboard there from any earlier form.
    ''' </summary>
    Public Shared Sub mShow(ByVal iControl As Control, ByVal iMode As EMode, ByVal iCaps As Boolean)

        Dim mKeyboard As Keyboard = mInstance()

        If mKeyboard IsNot Nothing Then

            Dim mControl As Control = iControl
            While mControl IsNot Nothing AndAlso TypeOf mControl Is Form = False

                mControl = mControl.Parent

            End While

            If mControl IsNot Nothing Then

                mControl.Controls.Add(mKeyboard)

                ' Fields are set directly instead of through pMode and pCaps, so the buttons are
                ' refreshed once below rather than twice.
                mKeyboard._mode = iMode
                mKeyboard._caps = iCaps

                mKeyboard.mUpdateButtons(True)

                mKeyboard.Visible = True
                ' Keeps the keyboard above the form's other controls so it is not hidden behind
                ' them.
                mKeyboard.BringToFront()

            End If

        End If

    End Sub
    ''' <summary>
    ''' Only hides; the keyboard stays in the form's Controls and is reused by the next mShow.
    ''' </summary>
    Public Shared Sub mHide()

        Dim mKeyboard As Keyboard = mInstance()
        If mKeyboard IsNot Nothing Then

            mKeyboard.Visible = False

        End If

    End Sub

    Public Shared Function mInstance() As Keyboard

        Dim mKeyboard As Keyboard = Nothing

        Try

            ' The single instance is created and laid out on first use, and again after a closed
            ' form disposed it. If this throws, the error is logged and this call returns Nothing.
            If INSTANCE Is Nothing OrElse INSTANCE.IsDisposed Then

                INSTANCE = New Keyboard

                INSTANCE.mInitMain()
                INSTANCE.mInitButtons()

            End If

            mKeyboard = INSTANCE

        Catch mEx As Exception

            Log.mWrite(NEnums.EState.KO, mEx)

        End Try

        Return mKeyboard

    End Function

#End Region

#Region " Events "

    Private Sub hOnShift(ByVal iSender As Object, ByVal iEventArgs As MouseEventArgs) Handles wBtnShift.MouseDown

        ' Goes through the property so every button is refreshed with the new caps state at once.
        pCaps = Not _caps

    End Sub

    Private Sub hOn123(ByVal iSender As Object, ByVal iEventArgs As MouseEventArgs) Handles wBtn123.MouseDown

        ' Any mode other than ALPHA, not just NUMERIC, switches back to ALPHA.
        pMode = If(_mode = EMode.ALPHA, EMode.NUMERIC, EMode.ALPHA)

    End Sub

    ''' <summary>
    ''' Runs only while some TextBox on the form has focus, so the Enter press lands in that
    ''' TextBox.
    ''' </summary>
    Private Sub hOnEnter(ByVal iSender As Object, ByVal iEventArgs As EventArgs) Handles wBtnEnter.Click

        If mGetTextbox() IsNot Nothing Then

            Try
                NativeMethods.keybd_event(Keys.Enter, 0, 0, 0)
                ' A flag of 2 marks a key release, so the two calls form one full Enter press.
                NativeMethods.keybd_event(Keys.Enter, 0, 2, 0)
            Catch mEx As Exception When TypeOf mEx Is DllNotFoundException OrElse TypeOf mEx Is EntryPointNotFoundException
                ' Key sending needs Windows CE's coredll; without it the keyboard stays usable.
                Log.mWrite(NEnums.EState.KO, mEx)
            End Try

        End If

    End Sub

    Private Sub hOnBackspace(ByVal iSender As Object, ByVal iEventArgs As MouseEventArgs) Handles wBtnBackspace.MouseDown

        Dim mTextBox As System.Windows.Forms.TextBox = mGetTextbox()

        ' Does nothing on an empty text or when the caret is at 0 with no selection.
        If mTextBox IsNot Nothing AndAlso Not mTextBox.Text.Length = 0 AndAlso (mTextBox.SelectionStart > 0 OrElse mTextBox.SelectionLength > 0) Then

            Dim mCurPosition As Integer = mTextBox.SelectionStart
            Dim mTextIni As String = mTextBox.Text.Substring(0, mTextBox.SelectionStart)
            Dim mTextSel As String = mTextBox.Text.Substring(mTextBox.SelectionStart, mTextBox.SelectionLength)
            Dim mTextFin As String = mTextBox.Text.Substring(mTextBox.SelectionStart + mTextBox.SelectionLength)

            ' With a selection, the selected part is dropped; otherwise the character before the
            ' caret goes. E.g. "abcd" with caret 2 gives "a" & "cd" = "acd" and caret 1; selecting
            ' "bc" in "abcd" gives "ad" with caret 1.
            mTextBox.Text = mTextIni.Substring(0, mTextIni.Length - If(mTextBox.SelectionLength > 0, 0, 1)) & mTextFin
            mTextBox.Select(mCurPosition - If(mTextSel.Length > 0, 0, 1), 0)

        End If

    End Sub

    Private Sub hOnSpacebar(ByVal iSender As Object, ByVal iEventArgs As MouseEventArgs) Handles wBtnSpacebar.MouseDown

        Dim mTextBox As System.Windows.Forms.TextBox = mGetTextbox()

        If mTextBox IsNot Nothing Then

            Dim mCurPosition As Integer = mTextBox.SelectionStart
            Dim mTextIni As String = mTextBox.Text.Substring(0, mTextBox.SelectionStart)
            Dim mTextSel As String = mTextBox.Text.Substring(mTextBox.SelectionStart, mTextBox.SelectionLength)
            Dim mTextFin As String = mTextBox.Text.Substring(mTextBox.SelectionStart + mTextBox.SelectionLength)

            ' The space replaces any selection; if the result is longer than MaxLength nothing
            ' changes, e.g. "abcde" with MaxLength 5 and no selection stays as it is.
            Dim mTextFinal As String = mTextIni & " " & mTextFin
            If mTextFinal.Length <= mTextBox.MaxLength Then

                mTextBox.Text = mTextFinal
                mTextBox.Select(mCurPosition + 1, 0)

            End If

        End If

    End Sub

    ''' <summary>
    ''' Attached only to buttons whose pIsChar is True; inserts the button's Text in place of the
    ''' selection, within MaxLength, and puts the caret one position after the old selection start.
    ''' </summary>
    Private Sub hOnChar(ByVal iSender As Object, ByVal iEventArgs As MouseEventArgs)

        Dim mTextBox As System.Windows.Forms.TextBox = mGetTextbox()

        If mTextBox IsNot Nothing Then

            Dim mButton As NKeyboard.Button = DirectCast(iSender, NKeyboard.Button)

            Dim mCurPosition As Integer = mTextBox.SelectionStart
            Dim mTextIni As String = mTextBox.Text.Substring(0, mTextBox.SelectionStart)
            Dim mTextSel As String = mTextBox.Text.Substring(mTextBox.SelectionStart, mTextBox.SelectionLength)
            Dim mTextFin As String = mTextBox.Text.Substring(mTextBox.SelectionStart + mTextBox.SelectionLength)

            Dim mTextFinal As String = mTextIni & mButton.Text & mTextFin
            If mTextFinal.Length <= mTextBox.MaxLength Then

                mTextBox.Text = mTextFinal
                mTextBox.Select(mCurPosition + 1, 0)

            End If

        End If

    End Sub

    Protected Overrides Sub OnPaint(ByVal iEventArgs As PaintEventArgs)

        ' Re-applies mode and caps on every paint without forcing the buttons to redraw.
        mUpdateButtons()

        MyBase.OnPaint(iEventArgs)

    End Sub

#End Region

#Region " Business functions "

    Private Sub mInitMain()

        '** Posizione tastiera

        Me.Width = Screen.PrimaryScreen.Bounds.Width
        ' Aligns the bottom edge with the screen bottom using the designer height, e.g. screen
        ' height 320 and keyboard height 120 give Top 200.
        Me.Top = Screen.PrimaryScreen.Bounds.Height - Me.Height
        Me.Left = 0

    End Sub

    Private Sub mInitButtons()

        Try

            '** Init container

            For Each mChild As System.Windows.Forms.Panel In (From mControl In Me.Controls.Cast(Of Object) Where TypeOf mControl Is System.Windows.Forms.Panel Select mControl).ToArray

                mChild.BackColor = Me.BackColor

                '* Calcolo posizione di partenza.

                Dim mWidthButtons As Integer = (From mButton In mChild.Controls.Cast(Of Object) Select DirectCast(mButton, Control).Width).Sum()
                ' Centers each panel's row: a width of 480 and buttons summing to 401 give
                ' CInt(39.5), which rounds to even, so 40.
                Dim mLeft As Integer = CInt((Me.Width - mWidthButtons) / 2)

                '** Init buttons

                For Each mButton As NKeyboard.Button In (From mControl In mChild.Controls.Cast(Of Object) Where TypeOf mControl Is NKeyboard.Button Select mControl).Reverse.ToArray

                    mButton.BackColor = Me.BackColor

                    mButton.Left = mLeft
                    _buttons.Add(mButton)

                    mLeft += mButton.Width

                    If mButton.pIsChar = True Then

                        AddHandler mButton.MouseDown, AddressOf hOnChar

                    End If

                Next
            Next

        Catch mEx As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Copies the shared mode and caps to each button; iRefresh forces an immediate redraw as well.
    ''' </summary>
    Private Sub mUpdateButtons(Optional ByVal iRefresh As Boolean = False)

        For Each mButton As NKeyboard.Button In _buttons

            mButton.pMode = _mode
            mButton.pCaps = _caps
            ' Removing keys from tab order leaves keyboard focus on the TextBox being edited.
            mButton.TabStop = False

            If iRefresh Then

                mButton.Refresh()

            End If

        Next

    End Sub

    ''' <summary>
    ''' Returns Nothing while the keyboard has not yet been added to a form.
    ''' </summary>
    Private Function mGetForm() As Form

        Dim mForm As Form = Nothing

        Dim mParent As Control = Me.Parent

        While Not TypeOf mParent Is Form AndAlso mParent IsNot Nothing

            mParent = mParent.Parent

        End While

        If mParent IsNot Nothing Then

            mForm = DirectCast(mParent, Form)

        End If

        Return mForm

    End Function

    ''' <summary>
    ''' Depth-first search from the form, or from iControl, that returns the first focused TextBox,
    ''' or Nothing if none has focus.
    ''' </summary>
    Private Function mGetTextbox(Optional ByVal iControl As Control = Nothing) As System.Windows.Forms.TextBox

        Dim mTextbox As System.Windows.Forms.TextBox = Nothing

        Dim mControl As Control = iControl
        If mControl Is Nothing Then

            mControl = mGetForm()

        End If

        If mControl IsNot Nothing Then

            For Each mChild As Control In mControl.Controls

                If TypeOf mChild Is System.Windows.Forms.TextBox AndAlso DirectCast(mChild, System.Windows.Forms.TextBox).Focused Then

                    mTextbox = DirectCast(mChild, System.Windows.Forms.TextBox)
                    Exit For

                Else

                    ' Every child that is not itself the focused TextBox, including an unfocused
                    ' TextBox, is searched through its own children.
                    mTextbox = mGetTextbox(mChild)
                    If mTextbox IsNot Nothing Then

                        Exit For

                    End If

                End If

            Next

        End If

        Return mTextbox

    End Function

#End Region

#Region " Shortcuts "

    Public Property pMode() As EMode

        Set(ByVal iValue As EMode)

            _mode = iValue
            ' Setting the mode redraws all buttons right away so their captions follow it.
            mUpdateButtons(True)

        End Set
        Get

            Return _mode

        End Get

    End Property
    Public Property pCaps() As Boolean

        Set(ByVal iValue As Boolean)

            _caps = iValue
            mUpdateButtons(True)

        End Set
        Get

            Return _caps

        End Get

    End Property

#End Region

End Class
End Namespace
