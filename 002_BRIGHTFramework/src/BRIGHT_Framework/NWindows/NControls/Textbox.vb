' Wraps a text field in a composite control that adds a read-only label, a clear button and an
' on-screen keyboard button, all positioned inside OnPaint from the control's own size. The mode
' chooses plain, multiline, password or numeric entry. Numeric mode filters keystrokes as they are
' typed and strips non-numeric characters again when the field loses focus. Focusing the inner
' field can show the Keyboard and losing focus hides it, while Enter, Down and Up move focus
' through the containing form's mTabNext and mTabPrevious. The inner field's key and focus events
' are raised again as this control's own KeyUp, GotFocus and LostFocus.
Imports BRIGHT_Framework.NWindows.NForms

Namespace BRIGHT_Framework.NWindows.NControls
    Public Class Textbox
        Public Enum EMode
            [SINGLE]
            [MULTIPLE]
            [PASSWORD]
            [NUMERIC]
        End Enum


        Private _mode As EMode = EMode.SINGLE
        Private _tabOnEnter As Boolean = True
        Private _enableClear As Boolean = True
        Private _enableKeyboard As Boolean = True
        Private _showKeyboardOnFocus As Boolean = True

        Public Event KeyUp(iSender As Object, iEventArgs As KeyEventArgs)
        Public Event GotFocus(iSender As Object, iEventArgs As EventArgs)
        Public Event LostFocus(iSender As Object, iEventArgs As EventArgs)

        Public Sub New()
            mSetupControls()
        End Sub

        Protected Sub hOnKeyPress(iSender As Object, iEventArgs As KeyPressEventArgs) Handles _txtField.KeyPress
            ' Only numeric mode filters keys. Backspace, Enter, the digits and the four listed
            ' symbols pass through, and marking anything else Handled stops the inner TextBox from
            ' inserting it.
            If _mode = EMode.NUMERIC Then
                Select Case iEventArgs.KeyChar
                    Case vbBack : Exit Sub
                    Case vbCr : Exit Sub
                    Case "%"c : Exit Sub
                    Case "&"c : Exit Sub
                    Case "'"c : Exit Sub
                    Case "("c : Exit Sub
                    Case "0"c : Exit Sub
                    Case "1"c : Exit Sub
                    Case "2"c : Exit Sub
                    Case "3"c : Exit Sub
                    Case "4"c : Exit Sub
                    Case "5"c : Exit Sub
                    Case "6"c : Exit Sub
                    Case "7"c : Exit Sub
                    Case "8"c : Exit Sub
                    Case "9"c : Exit Sub
                    Case Else
                        iEventArgs.Handled = True
                End Select
            End If
        End Sub

        Protected Sub hOnKeyUp(iSender As Object, iEventArgs As KeyEventArgs) Handles _txtField.KeyUp
            ' This control's KeyUp is raised first, so a subscriber can set Handled and suppress
            ' the focus move below.
            RaiseEvent KeyUp(Me, iEventArgs)

            If Not iEventArgs.Handled Then
                Dim lForm As Form = mGetForm()

                If lForm IsNot Nothing Then
                    Select Case iEventArgs.KeyCode
                        ' Enter moves on only while pTabOnEnter is set, but Down and Up always
                        ' move. Nothing moves when the control has no enclosing form.
                        Case Keys.Return : If _tabOnEnter Then lForm.mTabNext(Me, iEventArgs)
                        Case Keys.Down : lForm.mTabNext(Me, iEventArgs)
                        Case Keys.Up : lForm.mTabPrevious(Me, iEventArgs)
                    End Select
                End If
            End If
        End Sub

        Protected Sub hOnClear() Handles _ibnClear.Click
            _txtField.Text = Nothing
            _txtField.Focus()
        End Sub

        Protected Sub hOnKeyboard(iSender As Object, iEventArgs As EventArgs) Handles _ibnKeyboard.Click
            Dim lReference As System.Windows.Forms.Control

            lReference = mGetForm()

            If _txtField.Focused Then
                ' When the field already has focus the keyboard is toggled. Otherwise focus is
                ' taken, the caret goes to the end of the text, and the keyboard is shown.
                Keyboard.mFlip(Me, If(_mode = EMode.NUMERIC, NKeyboard.EMode.NUMERIC, NKeyboard.EMode.ALPHA), False)
            End If

            If Not _txtField.Focused Then
                _txtField.Focus()
                _txtField.Select(_txtField.Text.Length, 0)
                Keyboard.mShow(Me, If(_mode = EMode.NUMERIC, NKeyboard.EMode.NUMERIC, NKeyboard.EMode.ALPHA), False)
            End If
        End Sub

        Protected Overrides Sub OnPaint(iEventArgs As PaintEventArgs)
            ' Without docking, the control stretches to the parent's client width with a 3-pixel
            ' margin on each side, and its height follows the inner field plus its border.
            If Dock = System.Windows.Forms.DockStyle.None Then
                Left = 3
                Width = Parent.ClientSize.Width - 6
                Height = _txtField.Height + 2
            End If

            _txtField.Font = Font
            _txtField.PasswordChar = If(_mode = EMode.PASSWORD, "*", Nothing)
            _txtField.Multiline = _mode = EMode.MULTIPLE

            _txtField.Top = 1
            _txtField.Left = 1
            ' Each button is a square Height - 2 pixels wide, and the field gives up one square
            ' per visible button. Example: Width 200 and Height 30 with both buttons gives a 200 -
            ' 4 - 56 = 140 wide field, the clear button at 200 - 1 - 56 = 143 and the keyboard
            ' button at 171.
            _txtField.Width = Width - 4 - (Height - 2) * (If(pEnableClear, 1, 0) + If(pEnableKeyboard, 1, 0))
            _txtField.Height = Height - 2
            _txtField.Visible = Not pReadOnly

            _lblField.Font = Font
            _lblField.Top = 1
            _lblField.Left = 1
            _lblField.Width = Width - 4 - (Height - 2) * (If(pEnableClear, 1, 0) + If(pEnableKeyboard, 1, 0))
            _lblField.Height = Height - 2
            ' Read-only mode hides the field and shows this label instead; in password mode the
            ' label shows a fixed mask rather than the text.
            _lblField.Visible = pReadOnly
            _lblField.Text = If(_mode = EMode.PASSWORD, "*****", _txtField.Text)

            _ibnClear.Top = 1
            ' With the keyboard button hidden, the clear button moves into its rightmost slot, at
            ' 171 in the example above.
            _ibnClear.Left = Width - 1 - (Height - 2) * (1 + If(pEnableKeyboard, 1, 0))
            _ibnClear.Width = Height - 2
            _ibnClear.Height = Height - 2
            _ibnClear.Visible = pEnableClear
            _ibnClear.pEnableWait = False

            _ibnKeyboard.Top = 1
            _ibnKeyboard.Left = Width - 1 - (Height - 2) * 1
            _ibnKeyboard.Width = Height - 2
            _ibnKeyboard.Height = Height - 2
            _ibnKeyboard.Visible = pEnableKeyboard
            _ibnKeyboard.pEnableWait = False

            Using lPen As New Pen(Color.DarkGray)
                iEventArgs.Graphics.DrawRectangle(lPen, 0, 0, Width - 1, Height - 1)
            End Using
            BackColor = Color.White

            MyBase.OnPaint(iEventArgs)
        End Sub

        Protected Sub hOnGotFocus(iSender As Object, iEventArgs As EventArgs) Handles MyBase.GotFocus
            mUpdateFocus(True)
        End Sub

        Protected Sub hOnLostFocus(iSender As Object, iEventArgs As EventArgs) Handles _txtField.LostFocus
            ' The keyboard closes on any focus loss. Numeric mode then rebuilds the text from only
            ' the characters IsNumeric accepts, which catches pasted or programmatic input that
            ' skipped the key filter.
            Keyboard.mHide()

            If _mode = EMode.NUMERIC Then
                Dim lValue As String = _txtField.Text

                _txtField.Text = ""

                For Each lChar As Char In lValue
                    If IsNumeric(lChar) Then
                        _txtField.Text += lChar
                    End If
                Next
            End If
        End Sub

        Protected Sub hOnTextboxGotFocus(iSender As Object, iEventArgs As EventArgs) Handles _txtField.GotFocus
            mUpdateFocus(True)

            RaiseEvent GotFocus(Me, iEventArgs)
        End Sub

        Protected Sub hOnTextboxLostFocus(iSender As Object, iEventArgs As EventArgs) Handles _txtField.LostFocus
            RaiseEvent LostFocus(Me, iEventArgs)
        End Sub

        Private Sub mSetupControls()
            _txtField = New System.Windows.Forms.TextBox
            _txtField.Font = New Font("Tahoma", 12, FontStyle.Regular)
            _txtField.BorderStyle = BorderStyle.None
            _txtField.TabStop = False
            _txtField.Width = 10
            _txtField.Height = 10
            Controls.Add(_txtField)

            _lblField = New System.Windows.Forms.Label
            _lblField.Font = New Font("Tahoma", 12, FontStyle.Regular)
            _lblField.TabStop = False
            _lblField.Width = 10
            _lblField.Height = 10
            Controls.Add(_lblField)

            _ibnClear = New Button
            _ibnClear.pImage = NImages.Images.EImages.CROSS
            _ibnClear.pBorderEnabled = False
            _ibnClear.pShadowEnabled = False
            _ibnClear.TabStop = False
            _ibnClear.Width = 10
            _ibnClear.Height = 10
            Controls.Add(_ibnClear)

            _ibnKeyboard = New Button
            _ibnKeyboard.pImage = NImages.Images.EImages.KEYBOARD
            _ibnKeyboard.pBorderEnabled = False
            _ibnKeyboard.pShadowEnabled = False
            _ibnKeyboard.TabStop = False
            _ibnKeyboard.Width = 10
            _ibnKeyboard.Height = 10
            Controls.Add(_ibnKeyboard)
        End Sub

        Private Sub mUpdateFocus(iSetFocus As Boolean)
            If _txtField.Focused OrElse iSetFocus Then
                If Not _txtField.IsDisposed Then
                    _txtField.Focus()
                    _txtField.Select(_txtField.Text.Length, 0)
                End If

                ' The keyboard opens automatically only in SINGLE mode, only while
                ' pShowKeyboardOnFocus holds, and so never when read-only or with the keyboard
                ' disabled.
                If _mode = EMode.SINGLE AndAlso pShowKeyboardOnFocus Then
                    Keyboard.mShow(Me, If(_mode = EMode.NUMERIC, NKeyboard.EMode.NUMERIC, NKeyboard.EMode.ALPHA), False)
                End If
            End If
        End Sub

        ''' <summary>
        ''' Walks up the Parent chain to the nearest Form, returning Nothing if the control is not
        ''' inside one.
        ''' </summary>
        Private Function mGetForm() As Form
            Dim lParent As System.Windows.Forms.Control

            lParent = Me
            While lParent IsNot Nothing AndAlso Not (TypeOf lParent Is Form)
                lParent = lParent.Parent
            End While

            Return lParent
        End Function

        Public Property pMode() As EMode
            Get
                Return _mode
            End Get
            Set(value As EMode)
                _mode = value
            End Set
        End Property
        Public Property pValue() As String
            Get
                Return _txtField.Text
            End Get
            Set(value As String)
                _txtField.Text = value

                ' Passing False re-places the caret and reopens the keyboard only when the field
                ' already has focus; setting a value never steals focus.
                mUpdateFocus(False)
            End Set
        End Property
        Public Property pReadOnly() As Boolean
            Get
                Return _txtField.ReadOnly
            End Get
            Set(value As Boolean)
                _txtField.ReadOnly = value

                ' OnPaint swaps the field and label and resizes for the hidden buttons, so a
                ' repaint is needed.
                Invalidate()
            End Set
        End Property
        Public Property pMaxLength() As Integer
            Get
                Return _txtField.MaxLength
            End Get
            Set(value As Integer)
                _txtField.MaxLength = value
            End Set
        End Property
        Public Overrides Property Text As String
            Get
                Return pValue
            End Get
            Set(value As String)
                pValue = value

                ' The repaint refreshes the read-only label, which is copied from the field only
                ' in OnPaint.
                Invalidate()
            End Set
        End Property
        Public Property pTabOnEnter() As Boolean
            Get
                Return _tabOnEnter
            End Get
            Set(value As Boolean)
                _tabOnEnter = value
            End Set
        End Property
        Public Property pEnableClear() As Boolean
            Get
                ' A read-only control reports both buttons as disabled, which hides them and
                ' widens the field and label.
                Return _enableClear AndAlso Not pReadOnly
            End Get
            Set(value As Boolean)
                _enableClear = value

                Invalidate()
            End Set
        End Property
        Public Property pEnableKeyboard() As Boolean
            Get
                Return _enableKeyboard AndAlso Not pReadOnly
            End Get
            Set(value As Boolean)
                _enableKeyboard = value

                Invalidate()
            End Set
        End Property
        Public Property pShowKeyboardOnFocus() As Boolean
            Get
                ' This is false whenever the keyboard button is disabled or the control is
                ' read-only, whatever was set.
                Return _showKeyboardOnFocus AndAlso pEnableKeyboard
            End Get
            Set(value As Boolean)
                _showKeyboardOnFocus = value
            End Set
        End Property
    End Class
End Namespace
