Option Strict On
Option Explicit On

Imports BRIGHT_Framework.NWeb.NControls.NForm.NEnums
Imports BRIGHT_Framework.NWeb.NControls.NForm.NExceptions

Imports System.Collections.Generic
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls
Imports System.Collections.Specialized

Namespace BRIGHT_Framework.NWeb.NControls.NForm.NField
Public Class Textbox
    Inherits Field

    Public Enum EMode
        SINGLELINE
        MULTILINE
        PASSWORD
        EDITOR
        ARRAY
    End Enum

#Region " Variables "
    'Settings variables
    Private _mode As EMode
    Private _value As String 'Either the value of single line, or multiline value
    Private _values As IList(Of String) = New List(Of String) 'If the content is array
    Private _maxLength As Integer?
    Private _keyboardMode As EKeyboard
    Private _keyboardHolder As Control
    Private _enablePasswordSave As Boolean
    Private _enablePasswordFilled As Boolean

    'Render / GUI variables
    'Navigation
    Private _pnlNavigation As New Panel
    Private _tblNavigation As New Table
    Private _ttrNavigation As New TableRow
    Private _ttdNavigationBold As New TableCell
    Private _hbnNavigationBold As New HtmlInputButton
    Private _ttdNavigationUnderline As New TableCell
    Private _hbnNavigationUnderline As New HtmlInputButton
    Private _ttdNavigationItalic As New TableCell
    Private _hbnNavigationItalic As New HtmlInputButton

    'Content
    Private _pnlContent As New Panel
    Private _txtContent As New System.Web.UI.WebControls.TextBox 'Visible with the value, so it's value can be picked up postback
    Private _hdfContent As New HtmlInputHidden 'Invisible with the value, so the javascript can copy it to the right place on the postback control
    Private _pnlContentHolder As New Panel
    Private _tblContentArray As New Table
    Private _lblContent As New Label 'Shown when disabled
#End Region



#Region " Methods (Initializers) "
    ''' <summary>
    ''' The child controls take their IDs from Me.ID, so ID must be set before this runs. Children
    ''' are built before the base init so they exist when the base class and the postback load them.
    ''' </summary>
    Protected Overrides Sub OnInit(e As EventArgs)
        mInitRoot()
        mInitNavigation()
        mInitContent()

        'Call base
        MyBase.OnInit(e)
    End Sub
#End Region

#Region " Methods (Postback) "

    ''' <summary>
    ''' The value is read from the child controls before the base class handles the post data, so
    ''' anything the base does afterwards sees the freshly loaded _value and _values.
    ''' </summary>
    Public Overrides Function LoadPostData(iPostDatKey As String, iPostCollection As Collections.Specialized.NameValueCollection) As Boolean
        'Call base
        mLoadValue()
        Return MyBase.LoadPostData(iPostDatKey, iPostCollection)
    End Function

#End Region

#Region " Methods (PreRender) "

    ''' <summary>
    ''' Attributes, content and mode are set in this order on every render. mUpdateContent also
    ''' re-encodes _values into the hidden field, so changes made to pValue or pValues after this
    ''' point are not rendered.
    ''' </summary>
    Protected Overrides Sub OnPreRender(ByVal e As System.EventArgs)
        Me.mUpdateAttributes()
        Me.mUpdateContent()
        Me.mUpdateMode()

        'Call base
        MyBase.OnPreRender(e)
    End Sub

#End Region

#Region " Methods (exceptions) "
    Public Overrides Function mGetExceptions() As IList(Of Exception)
        'Get base exceptions
        Dim exceptions = MyBase.mGetExceptions()

        ' When pMaxLength is Nothing the nullable comparison yields Nothing, which If treats as
        ' False, so no length error is added. Example: max 5 and "abcdef" (6 characters) adds one
        ' FieldCustom error. A CRLF loaded from the post counts as one character, because
        ' mFilterCharacters turned it into LF.
        If Not String.IsNullOrEmpty(Me.pValue) Then
            Dim l = Me.pValue.Length()
            If l > Me.pMaxLength Then exceptions.Add(New FieldCustom(Me, ValteVio.Language.FAILED_FIELDEXCEEDSMAXIMUMLENGTH))
        End If

        'Return
        Return exceptions
    End Function
#End Region

#Region " Methods (GetFocusControl) "
    ''' <summary>
    ''' Focus goes to the visible textbox in every mode, including EDITOR, where that textbox has
    ''' TabIndex -1.
    ''' </summary>
    Protected Overrides Function mGetFocusControl() As Control
        Return _txtContent
    End Function
#End Region

#Region " Methods (Prepare) "

    ''' <summary>
    ''' Stylesheet and scripts for all five modes are registered whatever the current mode is. The
    ''' mode is only applied at pre-render, so it may not be known yet here.
    ''' </summary>
    Private Sub mInitRoot()
        'Add resource links
        pPage.pClientScript.mAddResource(Me, "BRIGHT_Framework.FieldTextbox.css", False)
        pPage.pClientScript.mAddResource(Me, "BRIGHT_Framework.FieldTextbox.js", False)
        pPage.pClientScript.mAddResource(Me, "BRIGHT_Framework.FieldTextboxArray.js", False)
        pPage.pClientScript.mAddResource(Me, "BRIGHT_Framework.FieldTextboxEditor.js", False)
        pPage.pClientScript.mAddResource(Me, "BRIGHT_Framework.FieldTextboxPassword.js", False)
    End Sub

    ''' <summary>
    ''' Builds a one-row toolbar with Bold, Underline and Italic buttons. Their TabIndex of -1 keeps
    ''' keyboard tabbing out of the toolbar. mUpdateMode shows the toolbar only in EDITOR mode while
    ''' the field is enabled.
    ''' </summary>
    Private Sub mInitNavigation()
        'Add navigation holder
        Me.Controls.Add(_pnlNavigation)
        _tblNavigation.CellPadding = 0
        _pnlNavigation.Controls.Add(_tblNavigation)

        'Define controls
        'Bold
        _tblNavigation.Rows.Add(_ttrNavigation)
        _ttrNavigation.Cells.Add(_ttdNavigationBold)
        _hbnNavigationBold.ID = Me.ID & "-navigation-bold"
        _hbnNavigationBold.Value = "B"
        _hbnNavigationBold.Attributes.Add("class", "sControlDefault sFieldTextboxEditorNavigationBold")
        _hbnNavigationBold.Attributes.Add("TabIndex", "-1")
        _ttdNavigationBold.Controls.Add(_hbnNavigationBold)

        'Underline
        _ttrNavigation.Cells.Add(_ttdNavigationUnderline)
        _hbnNavigationUnderline.ID = Me.ID & "-navigation-underline"
        _hbnNavigationUnderline.Value = "U"
        _hbnNavigationUnderline.Attributes.Add("class", "sControlDefault sFieldTextboxEditorNavigationUnderline")
        _hbnNavigationUnderline.Attributes.Add("TabIndex", "-1")
        _ttdNavigationUnderline.Controls.Add(_hbnNavigationUnderline)

        'Italic
        _ttrNavigation.Cells.Add(_ttdNavigationItalic)
        _hbnNavigationItalic.ID = Me.ID & "-navigation-italic"
        _hbnNavigationItalic.Value = "I"
        _hbnNavigationItalic.Attributes.Add("class", "sControlDefault sFieldTextboxEditorNavigationItalic")
        _hbnNavigationItalic.Attributes.Add("TabIndex", "-1")
        _ttdNavigationItalic.Controls.Add(_hbnNavigationItalic)
    End Sub

    ''' <summary>
    ''' All five content children are created for every mode. mUpdateMode later hides the ones that
    ''' do not apply, so the control tree is the same in every mode.
    ''' </summary>
    Private Sub mInitContent()

        'Define main container
        _pnlContent.HorizontalAlign = HorizontalAlign.Left
        Me.Controls.Add(_pnlContent)

        'Add visible tex
        _txtContent.ID = Me.ID & "-content-visible"
        _pnlContent.Controls.Add(_txtContent)

        'Add hidden value
        _hdfContent.ID = Me.ID & "-content-hidden"
        _pnlContent.Controls.Add(_hdfContent)

        'Define editor holder div
        _pnlContentHolder.Attributes.Add("class", "sFieldTextboxEditorContentHolder")
        ' contenteditable makes this div the in-browser editing surface for EDITOR mode. Its
        ' markup is filled from the sanitised value in mUpdateContent.
        _pnlContentHolder.Attributes.Add("contenteditable", "true")
        _pnlContent.Controls.Add(_pnlContentHolder)

        'Add array
        _pnlContent.Controls.Add(_tblContentArray)

        'Add label
        _pnlContent.Controls.Add(_lblContent)

    End Sub
#End Region

#Region " Methods (Prepare for pre-render / postback) "
    Private Sub mLoadValue()
        ' Outside a postback, _value and _values keep whatever was assigned through the
        ' properties.
        If Not Me.pIsPostback() = True Then Return

        'Load single line value
        _value = mFilterCharacters(_txtContent.Text)

        'Load all values
        _values = (From v In Split(_hdfContent.Value, "-|-") Where v.Length > 0 Select v.Replace("-|-", "").Replace("#|", "|")).Distinct().ToList()

        'Load guid
        If _mode = EMode.PASSWORD Then
            ' In PASSWORD mode a non-empty first hidden-field entry takes priority over the
            ' textbox text.
            If String.IsNullOrEmpty(_values.FirstOrDefault()) = False Then _value = _values.FirstOrDefault()
            ' If the posted text equals the token written by mUpdateContent, the real password is
            ' taken back from the page store under the same key. The password therefore survives a
            ' round trip without being sent to the browser.
            If _value = pGuid() Then _value = CStr(pPage("BS-FW-FIELD-" & pGuid()))
        End If
    End Sub
#End Region

#Region " Methods (Prepare for rendering) "

    Private Sub mUpdateAttributes()
        ' bs-class is only filled when it is missing, so a value set by the caller is kept.
        ' SINGLELINE and MULTILINE share one client class.
        If Me.Attributes("bs-class") Is Nothing Then
            If _mode = EMode.ARRAY Then Me.Attributes.Add("bs-class", "FieldTextboxArray")
            If _mode = EMode.EDITOR Then Me.Attributes.Add("bs-class", "FieldTextboxEditor")
            If _mode = EMode.SINGLELINE Or _mode = EMode.MULTILINE Then Me.Attributes.Add("bs-class", "FieldTextbox")
            If _mode = EMode.PASSWORD Then Me.Attributes.Add("bs-class", "FieldTextboxPassword")
        End If

        'Define custom properties
        Me.Attributes.Add("bs-settings-mode", CStr(Me._mode))
        Me.Attributes.Add("bs-settings-keyboard-mode", CStr(Me._keyboardMode))
        ' With no holder set, the null-conditional passes Nothing instead of throwing.
        Me.Attributes.Add("bs-settings-keyboard-holder", Me._keyboardHolder?.ClientID)
        Me.Attributes.Add("bs-settings-enable-passwordsave", If(Me._enablePasswordSave, "true", "false"))
        If _maxLength.HasValue Then Me.Attributes.Add("bs-settings-max-length", CStr(_maxLength.Value))

        'Define navigation controls
        _pnlNavigation.Attributes.Add("bs-master", Me.ClientID)
        _pnlNavigation.Attributes.Add("bs-id", "navigation")
        _hbnNavigationBold.Attributes.Add("bs-master", Me.ClientID)
        _hbnNavigationBold.Attributes.Add("bs-id", "navigation-bold")
        _hbnNavigationUnderline.Attributes.Add("bs-master", Me.ClientID)
        _hbnNavigationUnderline.Attributes.Add("bs-id", "navigation-underline")
        _hbnNavigationItalic.Attributes.Add("bs-master", Me.ClientID)
        _hbnNavigationItalic.Attributes.Add("bs-id", "navigation-italic")

        'Define content controls
        _pnlContent.Attributes.Add("bs-master", Me.ClientID)
        _pnlContent.Attributes.Add("bs-id", "content-panel")
        _pnlContentHolder.Attributes.Add("bs-master", Me.ClientID)
        _pnlContentHolder.Attributes.Add("bs-id", "content-holder")
        _txtContent.Attributes.Add("bs-master", Me.ClientID)
        _txtContent.Attributes.Add("bs-id", "content-field-visible")
        _hdfContent.Attributes.Add("bs-master", Me.ClientID)
        _hdfContent.Attributes.Add("bs-id", "content-field-hidden")
        _tblContentArray.Attributes.Add("bs-master", Me.ClientID)
        _tblContentArray.Attributes.Add("bs-id", "content-array")
        _lblContent.Attributes.Add("bs-master", Me.ClientID)
        _lblContent.Attributes.Add("bs-id", "content-label")
    End Sub

    ''' <summary>
    ''' Sets visibility and textbox mode for each EMode. Only EDITOR depends on whether the field is
    ''' enabled.
    ''' </summary>
    Private Sub mUpdateMode()
        Select Case _mode
            Case EMode.SINGLELINE
                _pnlNavigation.Visible = False
                _txtContent.CssClass = "sControlDefault sFieldTextbox"
                _txtContent.TabIndex = 0
                _txtContent.TextMode = TextBoxMode.SingleLine
                _pnlContentHolder.Visible = False
                _tblContentArray.Visible = False
            Case EMode.MULTILINE
                _pnlNavigation.Visible = False
                _txtContent.CssClass = "sControlDefault sFieldTextbox"
                _txtContent.TabIndex = 0
                _txtContent.TextMode = TextBoxMode.MultiLine
                ' Without an explicit Height, multiline boxes get 100, which converts to a pixel
                ' Unit.
                _txtContent.Height = If(Me.Height.IsEmpty = True, 100, Me.Height)
                _pnlContentHolder.Visible = False
                _tblContentArray.Visible = False
            Case EMode.PASSWORD
                _pnlNavigation.Visible = False
                _txtContent.CssClass = "sControlDefault sFieldTextbox"
                _txtContent.TabIndex = 0
                _txtContent.TextMode = TextBoxMode.Password
                _pnlContentHolder.Visible = False
                _tblContentArray.Visible = False
            Case EMode.EDITOR
                _pnlNavigation.Visible = Me.pIsEnabled()
                _txtContent.CssClass = "sControlDefault sFieldTextboxEditorContent"
                ' In EDITOR mode the textbox is skipped by tabbing, leaving the contenteditable
                ' holder as the place where editing happens.
                _txtContent.TabIndex = -1
                _txtContent.TextMode = TextBoxMode.SingleLine
                _pnlContentHolder.Visible = Me.pIsEnabled()
                _tblContentArray.Visible = False
            Case EMode.ARRAY
                _pnlNavigation.Visible = False
                _txtContent.CssClass = "sControlDefault sFieldTextbox"
                _txtContent.TabIndex = 0
                _txtContent.TextMode = TextBoxMode.SingleLine
                _pnlContentHolder.Visible = False
                _tblContentArray.Visible = True
        End Select

        ' The textbox is hidden with CSS rather than Visible = False, so it stays in the markup
        ' while the label shows the read-only value.
        If Me.pIsEnabled = False Then
            _txtContent.Style.Add("display", "none")
            _lblContent.Style.Add("display", "")
        Else
            _txtContent.Style.Add("display", "")
            _lblContent.Style.Add("display", "none")
        End If
    End Sub

    Private Sub mUpdateContent()
        'Define value to be set
        Dim value = _value
        ' With password filling on, the value is replaced by asterisks of the same length, e.g.
        ' "secret" becomes "******".
        If _mode = EMode.PASSWORD AndAlso value IsNot Nothing AndAlso Me._enablePasswordFilled Then value = New String("*"c, value.Length())

        'The editor's markup is shown as HTML, so it is sanitised first
        Dim lEditorValue = If(_mode = EMode.EDITOR AndAlso value IsNot Nothing, New Ganss.Xss.HtmlSanitizer().Sanitize(value), value)

        'Set current value
        _txtContent.Text = value 'Textbox (visible)
        ' The read-only label shows the sanitised HTML in EDITOR mode. In every other mode it
        ' shows HTML-encoded text, and in PASSWORD mode that text is always asterisks whatever
        ' pEnablePasswordFilled says.
        _lblContent.Text = If(_mode = EMode.EDITOR, lEditorValue, System.Web.HttpUtility.HtmlEncode(If(_mode = EMode.PASSWORD AndAlso value IsNot Nothing, New String("*"c, value.Length()), value))) 'Label (show if enabled = false)
        ' A new Literal is added on each call to this method.
        _pnlContentHolder.Controls.Add(New Literal() With {.Text = lEditorValue}) 'Editor

        'Apply character max
        If _maxLength.HasValue Then _txtContent.MaxLength = _maxLength.Value

        'Apply values
        _hdfContent.Value = "-|-"

        'Remove duplicate values (seems causing high cpu when saving to a REFERENCE field)
        _values = _values.Distinct().ToList()

        ' Each "|" is escaped to "#|", so the "-|-" separator cannot occur inside a value.
        ' Example: ["a|b", "c"] becomes "-|-a#|b-|-c-|-".
        For i = 0 To _values.Count() - 1
            Dim iValue = _values.Item(i).Replace("|", "#|")
            _hdfContent.Value &= iValue
            _hdfContent.Value &= "-|-"
        Next

        'Set password
        If _mode = EMode.PASSWORD Then
            ' A password-mode TextBox does not render its Text, so the token is written as a raw
            ' value attribute. The browser then holds the token, never the password.
            If Not String.IsNullOrEmpty(_value) AndAlso Me._enablePasswordFilled Then _txtContent.Attributes.Add("value", pGuid())
            ' The real value is stored under the token key even when it is empty, so mLoadValue
            ' can look it up after the postback.
            pPage("BS-FW-FIELD-" & pGuid()) = _value
        End If
    End Sub

    ''' <summary>
    ''' Normalises Windows line breaks to LF and turns Nothing into an empty string. Example: "a"
    ''' &amp; CRLF &amp; "b" becomes "a" &amp; LF &amp; "b", which is 3 characters long.
    ''' </summary>
    Private Function mFilterCharacters(iText As String) As String
        'Define text
        Dim text = String.Empty
        If Not String.IsNullOrEmpty(iText) Then text = iText.Replace(Chr(13) & Chr(10), Chr(10))

        'Return
        Return text
    End Function
#End Region

    ''' <summary>
    ''' Empty means Nothing or only space characters. Only " " is trimmed, so a value holding just a
    ''' tab or a newline counts as filled.
    ''' </summary>
    Public Overrides ReadOnly Property pIsEmpty As Boolean
        Get
            'Return
            Return Not (_value IsNot Nothing AndAlso Not _value.Trim(" "c).Length = 0)
        End Get
    End Property

#Region " Properties "
    Public Property pMode As EMode
        Get
            Return _mode
        End Get
        Set(ByVal value As EMode)
            _mode = value
        End Set
    End Property

    ''' <summary>
    ''' Setting this before pre-render decides what is shown. On postback it is overwritten by
    ''' mLoadValue.
    ''' </summary>
    Public Property pValue As String
        Get
            Return _value
        End Get
        Set(value As String)
            _value = value
        End Set
    End Property

    ''' <summary>
    ''' The assigned list is kept as given until mUpdateContent replaces it with a de-duplicated
    ''' copy.
    ''' </summary>
    Public Property pValues As IList(Of String)
        Get
            Return _values
        End Get
        Set(value As IList(Of String))
            _values = value
        End Set
    End Property

    ''' <summary>
    ''' Nothing means no client-side MaxLength and no length error in mGetExceptions.
    ''' </summary>
    Public Property pMaxLength As Integer?
        Get
            Return _maxLength
        End Get
        Set(value As Integer?)
            _maxLength = value
        End Set
    End Property

    Public Property pKeyboardMode As EKeyboard
        Get
            Return _keyboardMode
        End Get
        Set(value As EKeyboard)
            _keyboardMode = value
        End Set
    End Property

    Public Property pKeyboardHolder As Control
        Get
            Return _keyboardHolder
        End Get
        Set(value As Control)
            _keyboardHolder = value
        End Set
    End Property

    Public Property pEnablePasswordSave As Boolean
        Get
            Return _enablePasswordSave
        End Get
        Set(value As Boolean)
            _enablePasswordSave = value
        End Set
    End Property

    ''' <summary>
    ''' Controls both the asterisk masking and the token round trip used in PASSWORD mode.
    ''' </summary>
    Public Property pEnablePasswordFilled As Boolean
        Get
            Return _enablePasswordFilled
        End Get
        Set(value As Boolean)
            _enablePasswordFilled = value
        End Set
    End Property
#End Region
End Class
End Namespace
