' A numeric code entry control made of nine text boxes, arranged in three row panels, that
' together hold a 36-digit code, four digits per box when set through pCode. Key presses and text
' changes filter the input to digits and move focus between boxes by TabIndex, handing off to the
' containing form past the first or last box. Focus handlers show or hide the on-screen numeric
' keyboard, guided by the shared _showKeyboard flag, and re-raise the control's own GotFocus and
' LostFocus events. pReadOnly, pEnableClear and pEnableKeyboard take effect through Invalidate,
' because OnPaint sets the button visibility.
Imports BRIGHT_Framework.NControls

Namespace BRIGHT_Framework.NWindows.NControls
  Public Class Phonecode

#Region "Private attributes"

    Private _showKeyboardOnFocus As Boolean = True
    Private _enableClear As Boolean = True
    Private _enableKeyboard As Boolean = True
    Private _lblFields As System.Windows.Forms.Label() = New System.Windows.Forms.Label(8) {}
    Private _txtFields As System.Windows.Forms.TextBox() = New System.Windows.Forms.TextBox(8) {}
    Private _pnlRows As Control() = New Control(2) {}

#End Region

#Region "Events"

    ''' <summary>
    ''' Shadowed so that a box inside the control gaining or losing focus is reported with this
    ''' control as the sender.
    ''' </summary>
    Public Shadows Event GotFocus(iSender As Object, iEventArgs As EventArgs)
    Public Shadows Event LostFocus(iSender As Object, iEventArgs As EventArgs)

#End Region

#Region "Constructor"

    Public Sub New()

      'Initialize components
      Me.InitializeComponent()

      ' Must run after InitializeComponent, because it reads the designer-created boxes and panels
      ' into the index arrays.
      Me.mLoadControls()
    End Sub

#End Region

#Region "Private methods"

    Private Sub mLoadControls()
      Me._pnlRows = New Control(2) {}

      Me._lblFields = New System.Windows.Forms.Label(8) {}
      Me._txtFields = New System.Windows.Forms.TextBox(8) {}
      Me._txtFields(0) = Me._txtField1 : Me._txtFields(1) = Me._txtField2 : Me._txtFields(2) = Me._txtField3
      Me._txtFields(3) = Me._txtField4 : Me._txtFields(4) = Me._txtField5 : Me._txtFields(5) = Me._txtField6
      Me._txtFields(6) = Me._txtField7 : Me._txtFields(7) = Me._txtField8 : Me._txtFields(8) = Me._txtField9

      Me._pnlRows(0) = Me._pnlRow1 : Me._pnlRows(1) = Me._pnlRow2 : Me._pnlRows(2) = Me._pnlRow3

      Me._ibnKeyboard.pEnableWait = False : Me._ibnClear.pEnableWait = False
      ' Seeds the keyboard flag from the property, which is false unless the keyboard button is
      ' also enabled and the control is not read-only.
      Me._showKeyboard = Me.pShowKeyboardOnFocus
    End Sub

#End Region

#Region "Public functions"

    ''' <summary>
    ''' While _setFocus is true, a box that loses focus takes it back at once, so the keyboard is
    ''' not hidden and LostFocus is not raised as focus passes to the control; the control's own
    ''' GotFocus then moves focus to the first box.
    ''' </summary>
    Public Sub mFocus()
      Me._setFocus = True
      Me.Focus()
      Me._setFocus = False
    End Sub

#End Region

#Region "Protected methods"

    Protected Overrides Sub OnPaint(iEventArgs As PaintEventArgs)

      'Toggle buttons
      Me._ibnClear.Visible = Me.pEnableClear : Me._ibnKeyboard.Visible = Me.pEnableKeyboard

      'Draw border
      Using lPen As New Pen(Color.DarkGray)
        ' Width - 1 and Height - 1 keep the right and bottom edges of the border inside the client
        ' area.
        iEventArgs.Graphics.DrawRectangle(lPen, 0, 0, Me.Width - 1, Me.Height - 1)
      End Using

      'Draw background
      Me.BackColor = Color.White

      'Continue onpaint
      MyBase.OnPaint(iEventArgs)

    End Sub

    Protected Sub hOnKeyPress(iSender As Object, iEventArgs As KeyPressEventArgs) Handles _txtField1.KeyPress, _txtField2.KeyPress, _
      _txtField3.KeyPress, _txtField4.KeyPress, _txtField5.KeyPress, _txtField6.KeyPress, _txtField7.KeyPress, _txtField8.KeyPress, _txtField9.KeyPress
      Select Case iEventArgs.KeyChar
      ' Digits, backspace, carriage return and these four punctuation characters go through; every
      ' other character is marked handled and never reaches the box.
      Case ControlChars.Back, ControlChars.Cr, "%", "&", "'", "(", "0", "1", "2", "3", "4", "5", "6", "7", "8", "9"
      Case Else : iEventArgs.Handled = True
      End Select
    End Sub

    Protected Sub hOnChange(iSender As Object, iEventArgs As EventArgs) Handles _txtField1.TextChanged, _txtField2.TextChanged, _
      _txtField3.TextChanged, _txtField4.TextChanged, _txtField5.TextChanged, _txtField6.TextChanged, _txtField7.TextChanged, _txtField8.TextChanged, _txtField9.TextChanged
      Dim lField As System.Windows.Forms.TextBox = DirectCast(iSender, System.Windows.Forms.TextBox)
      ' Pasted or programmatic text can bypass the key filter, so non-digits are stripped here
      ' too; reassigning Text raises this handler again, which then finds nothing to strip.
      Dim lRegExp As New Text.RegularExpressions.Regex("[^0-9]")
      Dim lValidValue As String = lRegExp.Replace(lField.Text, "")
      If lField.Text <> lValidValue Then
        lField.Text = lValidValue
      End If
      ' A full box moves focus forward automatically, so typing runs on through all nine boxes.
      If lField.Text.Length = lField.MaxLength Then
        Me.mTab(lField, True)
      End If
    End Sub

    Protected Sub hOnKeyUp(iSender As Object, iEventArgs As KeyEventArgs) Handles _txtField1.KeyUp, _txtField2.KeyUp, _
      _txtField3.KeyUp, _txtField4.KeyUp, _txtField5.KeyUp, _txtField6.KeyUp, _txtField7.KeyUp, _txtField8.KeyUp, _txtField9.KeyUp
      ' Navigation keys act only when the control sits inside an NForms.Form.
      If Not iEventArgs.Handled AndAlso Me.mGetForm() IsNot Nothing Then

        'Tab
        Dim lField As System.Windows.Forms.TextBox = DirectCast(iSender, System.Windows.Forms.TextBox)
        Select Case iEventArgs.KeyCode
          Case Keys.Enter : Me.mTab(lField, True)
          Case Keys.Up : Me.mTab(lField, False)
          Case Keys.Down
            Me.mTab(lField, True)
        End Select
      End If
    End Sub

    Protected Sub hOnKeyboard(iSender As Object, iEventArgs As EventArgs) Handles _ibnKeyboard.Click
      Dim lForm = Me.mGetForm()
      If Me._txtFields.Any(Function(f) f.Focused) Then
        ' With a box focused, the keyboard is toggled and the result of mFlip becomes the new
        ' show-on-focus state.
        Me._showKeyboard = Keyboard.mFlip(Me, NKeyboard.EMode.NUMERIC, False)
      End If
      If Not Me._txtFields.Any(Function(f) f.Focused) Then
        ' Otherwise focus goes to the first box with the caret at its end, and the keyboard is
        ' shown and kept shown on later focus changes.
        Me._txtField1.Focus() : Me._txtField1.Select(Me._txtField1.Text.Length, 0)
        Keyboard.mShow(Me, NKeyboard.EMode.NUMERIC, False) : Me._showKeyboard = True
      End If
    End Sub

    Protected Sub hOnClear() Handles _ibnClear.Click
      ' Setting pCode to Nothing empties all nine boxes.
      Me.pCode = Nothing : Me._txtField1.Focus()
    End Sub

#End Region

#Region "Protected events"

    Protected Sub hOnGotFocus(iSender As Object, iEventArgs As EventArgs) Handles MyBase.GotFocus
      Me.mUpdateFocus(Me._txtField1, True)
    End Sub

    Protected Sub hOnTextboxGotFocus(iSender As Object, iEventArgs As EventArgs) Handles _txtField1.GotFocus, _
      _txtField2.GotFocus, _txtField3.GotFocus, _txtField4.GotFocus, _txtField5.GotFocus, _txtField6.GotFocus, _txtField7.GotFocus, _
      _txtField8.GotFocus, _txtField9.GotFocus
      Me.mUpdateFocus(DirectCast(iSender, System.Windows.Forms.TextBox), True)
      RaiseEvent GotFocus(Me, iEventArgs)
    End Sub

    Protected Sub hOnTextboxLostFocus(iSender As Object, iEventArgs As EventArgs) Handles _txtField1.LostFocus, _
      _txtField2.LostFocus, _txtField3.LostFocus, _txtField4.LostFocus, _txtField5.LostFocus, _txtField6.LostFocus, _txtField7.LostFocus, _
      _txtField8.LostFocus, _txtField9.LostFocus
      If Me._setFocus AndAlso TypeOf iSender Is Control Then
        DirectCast(iSender, Control).Focus()
        Return
      End If
      ' Leaving any box hides the keyboard, even when focus only moves to a sibling box; that
      ' box's GotFocus can then show it again.
      Keyboard.mHide()
      RaiseEvent LostFocus(Me, iEventArgs)
    End Sub

#End Region

#Region "Private methods"

    Private Sub mTab(iField As System.Windows.Forms.TextBox, iNextValue As Boolean)
      Dim lNextField As Control = Nothing
      ' Looks for the box whose TabIndex is one above or one below, so box order depends on
      ' consecutive TabIndex values in the designer.
      lNextField = Me._txtFields.Where(Function(f) If(iNextValue, f.TabIndex = (iField.TabIndex + 1), f.TabIndex = (iField.TabIndex - 1))).FirstOrDefault()
      If lNextField IsNot Nothing Then : lNextField.Focus() : End If
      ' At the first or last box, the form selects the next or previous tab stop from this box,
      ' without wrapping around.
      If lNextField Is Nothing AndAlso Me.mGetForm() IsNot Nothing Then : Me.mGetForm().SelectNextControl(iField, iNextValue, True, True, False) : End If
    End Sub

    Private Function mGetForm() As BRIGHT_Framework.NWindows.NForms.Form
      Dim lResult As BRIGHT_Framework.NWindows.NForms.Form = Nothing
      Dim lControl As Control = Me
      ' Walks up the Parent chain to the first NForms.Form and returns Nothing when no such
      ' ancestor exists.
      While lControl IsNot Nothing AndAlso Not TypeOf lControl Is NForms.Form : lControl = lControl.Parent : End While
      If lControl IsNot Nothing Then : lResult = DirectCast(lControl, BRIGHT_Framework.NWindows.NForms.Form) : End If
      Return lResult
    End Function

    Private Sub mSetCode(iValue As String)
      Try
        If String.IsNullOrEmpty(iValue) Then
          For i As Integer = 0 To 8
            If Me._txtFields(i) IsNot Nothing Then
              Me._txtFields(i).Text = String.Empty
            End If
          Next
        End If
        If Not String.IsNullOrEmpty(iValue) AndAlso iValue.Length < 36 Then
          ' Shorter codes are padded with leading zeros; "12345" becomes 31 zeros followed by
          ' those digits, so box 8 gets "0001" and box 9 gets "2345".
          While iValue.Length < 36
            iValue = "0" & iValue
          End While
        End If
        ' A value longer than 36 characters matches no branch and leaves the boxes unchanged; any
        ' exception is swallowed.
        If Not String.IsNullOrEmpty(iValue) AndAlso iValue.Length = 36 Then
          For i As Integer = 0 To 8
            If Me._txtFields(i) IsNot Nothing Then
              Me._txtFields(i).Text = iValue.Substring(i * 4, 4)
            End If
          Next
        End If
      Catch ex As Exception
      End Try
    End Sub

    Private Function mGetCode() As String
      Dim lResult As String = Nothing
      ' A code is returned only when the boxes hold exactly 36 characters in total; with one box
      ' at three digits the sum is 35 and the result is Nothing.
      If Me._txtFields.Select(Function(f) f).All(Function(f) f.Text IsNot Nothing) AndAlso _
        Me._txtFields.Select(Function(f) f.Text.Length).Sum() = 36 Then
        ' Boxes are joined in TabIndex order, not array order.
        lResult = String.Join("", Me._txtFields.OrderBy(Function(f) f.TabIndex).Select(Function(f) f.Text).ToArray())
      End If
      For iTextbox As Integer = 0 To 8
        If Me._txtFields(iTextbox) IsNot Nothing AndAlso Me._txtFields(iTextbox).Text Is Nothing Then
          lResult = (If(lResult IsNot Nothing, lResult, String.Empty)) & Me._txtFields(iTextbox).Text
        End If
      Next
      Return lResult
    End Function

    Private Sub mSetReadOnly(iValue As Boolean)
      ' Turning read-only on also stops the keyboard from appearing on later focus.
      If iValue Then : Me._showKeyboard = False : End If
      Try
        For i As Integer = 0 To 8
          If Me._txtFields(i) IsNot Nothing Then
            Me._txtFields(i).ReadOnly = iValue
            Me._txtFields(i).TabStop = Not iValue
          End If
        Next
        For i As Integer = 0 To 2
          If Me._pnlRows(i) IsNot Nothing Then
            ' The row panels also drop out of the tab order, so tabbing skips the whole control
            ' while it is read-only.
            Me._pnlRows(i).TabStop = Not iValue
          End If
        Next
      Catch ex As Exception
      End Try
    End Sub

    Private Function mGetReadonly() As Boolean
      ' The first box stands for all nine, since mSetReadOnly applies the same value to each.
      Return Me._txtFields(0).ReadOnly
    End Function

    Private _setFocus As Boolean
    Private _showKeyboard As Boolean
    Private Sub mUpdateFocus(iControl As Control, iSetFocus As Boolean)
      ' Nothing happens while read-only; otherwise the control is focused and the keyboard shown
      ' if the flag allows it.
      If Not Me.pReadOnly AndAlso (iControl.Focused OrElse iSetFocus) Then
        If Not iControl.IsDisposed Then : iControl.Focus() : End If
        If Me._showKeyboard Then : Keyboard.mShow(Me, NKeyboard.EMode.NUMERIC, False) : End If
      End If
    End Sub

#End Region

#Region "Properties"

    Public Property pCode As String
      Get
        Return Me.mGetCode()
      End Get
      Set(ByVal iValue As String)
        Me.mSetCode(iValue)
      End Set
    End Property

    Public Property pReadOnly As Boolean
      Get
        Return Me.mGetReadonly()
      End Get
      Set(ByVal iValue As Boolean)
        Me.mSetReadOnly(iValue)
        Me.Invalidate()
      End Set
    End Property

    Public Property pEnableClear As Boolean
      Get
        ' Read-only always hides the clear button, whatever was set.
        Return Me._enableClear AndAlso Not Me.pReadOnly
      End Get
      Set(ByVal iValue As Boolean)
        Me._enableClear = iValue : Me.Invalidate()
      End Set
    End Property

    Public Property pEnableKeyboard As Boolean
      Get
        Return Me._enableKeyboard AndAlso Not Me.pReadOnly
      End Get
      Set(ByVal iValue As Boolean)
        Me._enableKeyboard = iValue
        Me.Invalidate()
      End Set
    End Property

    Public Property pShowKeyboardOnFocus As Boolean
      Get
        Return Me._showKeyboardOnFocus AndAlso Me.pEnableKeyboard
      End Get
      Set(ByVal iValue As Boolean)
        Me._showKeyboardOnFocus = iValue
        ' Recomputed through the getter, so the flag stays false while the keyboard is disabled or
        ' the control is read-only.
        Me._showKeyboard = Me.pShowKeyboardOnFocus
      End Set
    End Property

#End Region

  End Class
End Namespace
