' A numeric form field control made of a one-row table (an optional unit label on the left, a text
' box plus a read-only label in the middle, and an optional unit label on the right) and a popup
' block with a title bar and Cancel/Select buttons. OnInit registers the CSS and script resources,
' then builds the table and the popup. On postback, LoadPostData cleans the posted text into
' _value, and mGetExceptions checks that text for being numeric, its sign and the min/max range.
' OnPreRender writes the settings as bs- attributes and renders _value back into the text box and
' label. The private setting fields are read in every phase, so they must be set before prerender
' to show up in the output.
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports BRIGHT_Framework.NWeb.NControls.NNavigation.NButton
Namespace BRIGHT_Framework.NWeb.NControls.NForm.NField
Public Class Number
    Inherits Field

#Region "Enums"
    Public Enum EUnitAlign
        [LEFT] = 0
        [RIGHT] = 1
    End Enum

#End Region
#Region "Properties - Private - Custom"

    Private _negativeEnabledYN As Boolean
    Private _decimalEnabledYN As Boolean
    Private _value As Nullable(Of Decimal)
    Private _minValue As Nullable(Of Decimal)
    Private _maxValue As Nullable(Of Decimal)
    ''' <summary>
    ''' "2147483647" has 10 characters, so the default integer length is 9 digits.
    ''' </summary>
    Private _maxLengthInteger As Integer = Integer.MaxValue.ToString.Length - 1
    Private _maxLengthDecimal As Integer = 2
    ''' <summary>
    ''' Taken from the current culture's currency separator. It is sent to the client and used to
    ''' join the integer and decimal parts in mUpdateContent.
    ''' </summary>
    Private _decimalSeperator As String = System.Globalization.NumberFormatInfo.CurrentInfo.CurrencyDecimalSeparator
    Private _unit As String
    Private _unitAlign As EUnitAlign = EUnitAlign.RIGHT
    Private _keyboardMode As NEnums.EKeyboard
    Private _enablePopupMobileYN As Boolean = False

#End Region
#Region "Properties - Public - Custom"

    Public Property pNegativeEnabledYN() As Boolean
        Get
            Return _negativeEnabledYN
        End Get
        Set(value As Boolean)
            _negativeEnabledYN = value
        End Set
    End Property
    Public Property pDecimalEnabledYN() As Boolean
        Get
            Return _decimalEnabledYN
        End Get
        Set(value As Boolean)
            _decimalEnabledYN = value
        End Set
    End Property
    Public Property pValue() As Nullable(Of Decimal)
        Get
            Return _value
        End Get
        Set(value As Nullable(Of Decimal))
            _value = value
        End Set
    End Property
    Public Overrides ReadOnly Property pIsEmpty() As Boolean
        Get
            ' The field counts as empty only when no parsed value exists, whatever the text box
            ' holds.
            If _value.HasValue Then Return False Else Return True
        End Get
    End Property
    Public Property pUnit() As String
        Get
            Return _unit
        End Get
        Set(value As String)
            _unit = value
        End Set
    End Property
    Public Property pUnitAlign() As EUnitAlign
        Get
            Return _unitAlign
        End Get
        Set(value As EUnitAlign)
            _unitAlign = value
        End Set
    End Property
    Public Property pMinValue() As Nullable(Of Decimal)
        Get
            Return _minValue
        End Get
        Set(value As Nullable(Of Decimal))
            _minValue = value
        End Set
    End Property
    Public Property pMaxValue() As Nullable(Of Decimal)
        Get
            Return _maxValue
        End Get
        Set(value As Nullable(Of Decimal))
            _maxValue = value
        End Set
    End Property
    Public Property pMaxLengthInteger() As Integer
        Get
            Return _maxLengthInteger
        End Get
        Set(value As Integer)
            _maxLengthInteger = value
        End Set
    End Property
    Public Property pMaxLengthDecimal() As Integer
        Get
            Return _maxLengthDecimal
        End Get
        Set(value As Integer)
            _maxLengthDecimal = value
        End Set
    End Property
    Public Property pKeyboardMode() As NEnums.EKeyboard
        Get
            Return _keyboardMode
        End Get
        Set(value As NEnums.EKeyboard)
            _keyboardMode = value
        End Set
    End Property
    Public Property pEnablePopupMobileYN() As Boolean
        Get
            Return _enablePopupMobileYN
        End Get
        Set(value As Boolean)
            _enablePopupMobileYN = value
        End Set
    End Property

#End Region
#Region "Properties - Private - Controls"

    Private _tblContent As New Table
    Private _ttrContent As New TableRow
    Private _ttdUnitLeft As New TableCell
    Private _lblUnitLeft As New Label
    Private _ttdField As New TableCell
    Private _txtField As New System.Web.UI.WebControls.TextBox
    Private _lblField As New Label
    Private _ttdUnitRight As New TableCell
    Private _lblUnitRight As New Label
    Private _pnlPopupBlock As New Panel
    Private _pnlPopupContent As New Panel
    Private _pnlPopupTop As New Panel
    Private _lblTopTitle As New Label
    Private _pnlPopupBackground As New Panel
    Private _pnlPopupBottom As New Panel
    ''' <summary>
    ''' Both buttons are created when the instance is constructed, before OnInit gives them IDs,
    ''' text and icons.
    ''' </summary>
    Private _btnPopupClose As NNavigation.NButton.Button = mCreateButton()
    Private _btnPopupSelect As NNavigation.NButton.Button = mCreateButton()

#End Region
#Region "Method - Protected - Overrides"

    ''' <summary>
    ''' The content table is added to Controls before the popup, so the popup panels follow the
    ''' field in the rendered output. The base OnInit runs last.
    ''' </summary>
    Protected Overrides Sub OnInit(e As EventArgs)
        mInitRoot()
        mInitContent()
        mInitPopup()
        MyBase.OnInit(e)
    End Sub

    ''' <summary>
    ''' The popup block and its background are added as siblings directly under this control. The
    ''' top bar and the bottom button row sit inside the block, after the content panel.
    ''' </summary>
    Private Sub mInitPopup()

        Me._pnlPopupBlock.CssClass = "sFieldPopupBlockMobile"
        Me.Controls.Add(_pnlPopupBlock)

        Me._pnlPopupContent.CssClass = "sFieldPopupContentMobile"
        Me._pnlPopupBlock.Controls.Add(_pnlPopupContent)

        Me._pnlPopupBackground.CssClass = "sFieldPopupBackground"
        Me.Controls.Add(_pnlPopupBackground)

        Me._pnlPopupTop.CssClass = "sFieldPopupTop"
        ' The title bar colours come from pStyle as inline styles rather than from the CSS class.
        Me._pnlPopupTop.Style.Add("background-color", pStyle.pPopupTopBackgroundColor)
        Me._pnlPopupTop.Style.Add("border-color", pStyle.pPopupTopBorderColor)
        Me._pnlPopupTop.Style.Add("color", pStyle.pPopupTopFontColor)
        Me._pnlPopupBlock.Controls.Add(Me._pnlPopupTop)

        Me._lblTopTitle.Style.Add("font-weight", "bold")
        Me._lblTopTitle.Style.Add("line-height", "1.6em")
        Me._lblTopTitle.Style.Add("font-size", "120%")
        Me._pnlPopupTop.Controls.Add(Me._lblTopTitle)

        Me._pnlPopupBottom.CssClass = "sFieldPopupBottom"
        Me._pnlPopupBlock.Controls.Add(Me._pnlPopupBottom)

        Dim ttblPopupBottom As New Table
        Me._pnlPopupBottom.Controls.Add(ttblPopupBottom)
        ttblPopupBottom.Style.Add("width", "100%")

        Dim trPopupBottom As New TableRow
        ttblPopupBottom.Rows.Add(trPopupBottom)

        Dim ttdPopupBottomCancel As New TableCell
        trPopupBottom.Cells.Add(ttdPopupBottomCancel)

        Dim ttdPopupBottomSelect As New TableCell
        trPopupBottom.Cells.Add(ttdPopupBottomSelect)

        ' Button IDs are derived from this control's ID, so two Number fields need distinct IDs to
        ' keep their buttons apart.
        Me._btnPopupClose.ID = Me.ID & "wBtnPopupClose"
        Me._btnPopupClose.Text = ValteVio.Language.GENERAL_CANCEL
        Me._btnPopupClose.pTabStopYN = False
        Me._btnPopupClose.pIconPath = NGeneral.Image.mGetHtmlUrl(Me.Page, "BRIGHT_Framework.Cross.png")
        Me._btnPopupClose.pScriptCustom = "return false;"
        ttdPopupBottomCancel.Controls.Add(Me._btnPopupClose)

        Me._btnPopupSelect.ID = Me.ID & "wBtnPopupSelect"
        Me._btnPopupSelect.Text = ValteVio.Language.GENERAL_SELECT
        Me._btnPopupSelect.pTabStopYN = False
        Me._btnPopupSelect.pIconPath = NGeneral.Image.mGetHtmlUrl(Me.Page, "BRIGHT_Framework.Check.png")
        Me._btnPopupSelect.pScriptCustom = "return false;"
        ttdPopupBottomSelect.Controls.Add(Me._btnPopupSelect)

    End Sub

    ''' <summary>
    ''' The text box is parsed into _value before the base call, and the base result is returned
    ''' unchanged.
    ''' </summary>
    Public Overrides Function LoadPostData(iPostDatKey As String, iPostCollection As System.Collections.Specialized.NameValueCollection) As Boolean
        mLoadValue()
        Return MyBase.LoadPostData(iPostDatKey, iPostCollection)
    End Function

    Protected Overrides Sub OnPreRender(e As EventArgs)
        mUpdateAttributes()
        mUpdateContent()
        MyBase.OnPreRender(e)
    End Sub

    ''' <summary>
    ''' Empty text yields only the base exceptions. Non-numeric text adds one exception and stops. A
    ''' parse failure adds an exception and returns, because decimalValue stays Nothing. The sign
    ''' check uses the typed text. When mLoadValue produced a value, the min/max checks compare that
    ''' cleaned, rounded value instead.
    ''' </summary>
    Public Overrides Function mGetExceptions() As IList(Of Exception)
        Dim exceptions = MyBase.mGetExceptions()
        If Not _txtField.Text.Length > 0 Then Return exceptions
        If Not IsNumeric(_txtField.Text) Then exceptions.Add(New Exception(ValteVio.Language.FORM_INVALID_NUMBER_VALUENOTNUMERIC)) : Return exceptions
        If Not IsNumeric(_txtField.Text) Then Return exceptions
        Dim decimalValue As Nullable(Of Decimal) = Nothing
        Try
            decimalValue = CDec(Decimal.Parse(_txtField.Text))
        Catch ex As Exception
            exceptions.Add(New Exception(ValteVio.Language.FORM_INVALID_NUMBER_FAILEDCONVERTING))
        End Try
        If Not decimalValue.HasValue Then Return exceptions
        If Not _negativeEnabledYN AndAlso decimalValue.Value < 0 Then exceptions.Add(New Exception(ValteVio.Language.FORM_INVALID_NUMBER_NEGATIVEVALUEPERMITTED))
        If _value.HasValue Then decimalValue = _value
        ' Bounds are shown with two decimals, or none when decimals are disabled: a minimum of 5
        ' reads "5.00" or "5". String.Format uses the current culture's separator.
        Dim format = "{0:0.00}"
        If Not _decimalEnabledYN Then format = "{0:0}"
        If _minValue.HasValue AndAlso decimalValue.Value < _minValue.Value Then exceptions.Add(New Exception(ValteVio.Language.FORM_INVALID_NUMBER_BELOWMINIMUM.Replace("[x]", String.Format(format, _minValue.Value))))
        If _maxValue.HasValue AndAlso decimalValue.Value > _maxValue.Value Then exceptions.Add(New Exception(ValteVio.Language.FORM_INVALID_NUMBER_ABOVEMAXIMUM.Replace("[x]", String.Format(format, _maxValue.Value))))
        Return exceptions
    End Function

    ''' <summary>
    ''' Focus requests go to the text box, not to the wrapper or the read-only label.
    ''' </summary>
    Protected Overrides Function mGetFocusControl() As Control
        Return _txtField
    End Function

#End Region
#Region "Methods - Private"

    ''' <summary>
    ''' Registers the stylesheet and script resources this field's markup is built for.
    ''' </summary>
    Private Sub mInitRoot()
        pPage.pClientScript.mAddResource(Me, "BRIGHT_Framework.FieldNumber.css", False)
        pPage.pClientScript.mAddResource(Me, "BRIGHT_Framework.FieldNumber.js", False)
    End Sub

    ''' <summary>
    ''' Builds the one-row table. Child IDs are this control's ID plus "-field" and "-label".
    ''' </summary>
    Private Sub mInitContent()
        Me._tblContent.CellPadding = 0
        Me._tblContent.CellSpacing = 0
        Me._tblContent.BorderWidth = 0
        Me._tblContent.Width = Unit.Percentage(100)
        Me.Controls.Add(Me._tblContent)
        Me._tblContent.Rows.Add(Me._ttrContent)
        Me._ttrContent.Cells.Add(Me._ttdUnitLeft)
        Me._lblUnitLeft.CssClass = "sFieldNumberFieldUnitLeft"
        Me._ttdUnitLeft.Controls.Add(Me._lblUnitLeft)
        Me._ttdField.HorizontalAlign = HorizontalAlign.Right
        Me._ttrContent.Cells.Add(Me._ttdField)
        Me._txtField.ID = Me.ID & "-field"
        Me._txtField.CssClass = "sControlDefault sFieldNumberField"
        Me._ttdField.Controls.Add(Me._txtField)
        Me._lblField.ID = Me.ID & "-label"
        Me._lblField.CssClass = "sFieldNumberField"
        Me._ttdField.Controls.Add(Me._lblField)
        Me._ttrContent.Cells.Add(Me._ttdUnitRight)
        Me._lblUnitRight.CssClass = "sFieldNumberFieldUnitRight"
        Me._ttdUnitRight.Controls.Add(Me._lblUnitRight)
    End Sub

    ''' <summary>
    ''' Runs only on postback, and empty text clears the value. Both "." and "," become the
    ''' culture's decimal separator. Then only digits are kept, plus a minus sign if negatives are
    ''' allowed and the separator if decimals are allowed. With decimals disabled, "12.7" becomes
    ''' "127". In en-US, "1,234.5" becomes "1.234.5", which fails TryParse and leaves _value
    ''' Nothing.
    ''' </summary>
    Private Sub mLoadValue()
        If Not Me.pIsPostback Then Exit Sub
        If Not Me._txtField.Text.Length > 0 Then Me._value = Nothing : Exit Sub
        Dim rawValue = If(Me._txtField.Text.Length > 0, Me._txtField.Text, "")
        Dim allowedMinus = "-"
        Dim allowedDecimal = System.Globalization.NumberFormatInfo.CurrentInfo.NumberDecimalSeparator
        rawValue = rawValue.Replace(".", allowedDecimal)
        rawValue = rawValue.Replace(",", allowedDecimal)
        Dim characters = rawValue.ToCharArray
        rawValue = ""
        For Each character In characters
            If CStr(character) = allowedMinus AndAlso Me._negativeEnabledYN Then
                rawValue &= character
            ElseIf CStr(character) = allowedDecimal AndAlso Me._decimalEnabledYN Then
                rawValue &= character
            ElseIf IsNumeric(character) Then
                rawValue &= character
            End If
        Next
        ' _value is reset first, so unparseable text ends up as Nothing rather than keeping an
        ' older value.
        Dim value = New Decimal : Me._value = Nothing
        If Decimal.TryParse(rawValue, value) Then Me._value = value
        ' Decimal.Round defaults to rounding half to even, so 2.345 with two decimals becomes
        ' 2.34.
        If Me._value.HasValue Then Me._value = Decimal.Round(Me._value.Value, Me._maxLengthDecimal)
    End Sub

    ''' <summary>
    ''' bs-class is added only when absent, so a class set by the caller is kept. Unset bounds are
    ''' written as the text "null". The decimal length is sent as 0 when decimals are off. The
    ''' keyboard mode is sent as its integer enum value.
    ''' </summary>
    Private Sub mUpdateAttributes()
        If Me.Attributes("bs-class") Is Nothing Then Me.Attributes.Add("bs-class", "FieldNumber")
        Me.Attributes.Add("bs-settings-value-min", If(Me._minValue.HasValue, Me._minValue.Value.ToString, "null"))
        Me.Attributes.Add("bs-settings-value-max", If(Me._maxValue.HasValue, Me._maxValue.Value.ToString, "null"))
        Me.Attributes.Add("bs-settings-maxlength-integer", CStr(Me._maxLengthInteger))
        Me.Attributes.Add("bs-settings-maxlength-decimal", CStr(If(Me._decimalEnabledYN, Me._maxLengthDecimal, 0)))
        Me.Attributes.Add("bs-settings-seperator", Me._decimalSeperator)
        Me.Attributes.Add("bs-settings-enabled-negative", If(Me._negativeEnabledYN, "true", "false"))
        Me.Attributes.Add("bs-settings-keyboard-mode", CStr(CInt(Me._keyboardMode)))
        Me.Attributes.Add("bs-settings-enable-popup-mobile", If(Me._enablePopupMobileYN, "true", "false"))
        ' Each child part is tagged with the owner's ClientID and a role name, so parts can be
        ' matched to their field without relying on generated child IDs.
        Me._txtField.Attributes.Add("bs-master", Me.ClientID)
        Me._txtField.Attributes.Add("bs-id", "field")
        Me._lblField.Attributes.Add("bs-master", Me.ClientID)
        Me._lblField.Attributes.Add("bs-id", "label")
        Me._pnlPopupBlock.Attributes.Add("bs-master", Me.ClientID)
        Me._pnlPopupBlock.Attributes.Add("bs-id", "popup-block")
        Me._pnlPopupContent.Attributes.Add("bs-master", Me.ClientID)
        Me._pnlPopupContent.Attributes.Add("bs-id", "popup-content")
        Me._pnlPopupBackground.Attributes.Add("bs-master", Me.ClientID)
        Me._pnlPopupBackground.Attributes.Add("bs-id", "popup-background")
        Me._pnlPopupTop.Attributes.Add("bs-master", Me.ClientID)
        Me._pnlPopupTop.Attributes.Add("bs-id", "popup-top")
        Me._pnlPopupBottom.Attributes.Add("bs-master", Me.ClientID)
        Me._pnlPopupBottom.Attributes.Add("bs-id", "popup-bottom")
        Me._btnPopupClose.Attributes.Add("bs-master", Me.ClientID)
        Me._btnPopupClose.Attributes.Add("bs-id", "popup-close")
        Me._btnPopupSelect.Attributes.Add("bs-master", Me.ClientID)
        Me._btnPopupSelect.Attributes.Add("bs-id", "popup-select")
    End Sub

    Private Sub mUpdateContent()
        ' This overwrites the stored decimal length for the rest of the instance's life, not just
        ' for this render.
        If Not Me.pDecimalEnabledYN Then Me._maxLengthDecimal = 0
        Dim percentage = New Decimal(100 / (Me._maxLengthInteger + Me._maxLengthDecimal))
        Me._ttdField.Width = Unit.Percentage(100)
        ' A unit cell shows only when a unit is set and its alignment matches. An empty-string
        ' unit still counts as set.
        Me._ttdUnitLeft.Visible = Not Me._unit Is Nothing AndAlso Me._unitAlign = EUnitAlign.LEFT
        Me._ttdUnitRight.Visible = Not Me._unit Is Nothing AndAlso Me._unitAlign = EUnitAlign.RIGHT
        ' Room for a minus sign, the integer digits, and the separator plus decimals: negatives
        ' on, 9 integer and 2 decimal digits gives 1+9+3=13, while negatives and decimals off
        ' gives 9.
        Me._txtField.MaxLength = CInt(If(Me._negativeEnabledYN, 1, 0)) + Me._maxLengthInteger + If(Me._maxLengthDecimal > 0, Me._maxLengthDecimal + 1, 0)
        ' The text box is always rebuilt from _value, so posted text that failed to parse is
        ' cleared on render.
        Me._txtField.Text = ""
        If Me._value.HasValue Then
            Me._value = Decimal.Round(Me._value.Value, Me._maxLengthDecimal)
            ' The custom format has no digit placeholder before the point, so 0.5 with two
            ' decimals formats as ".50". It is split into the integer part "" and the decimal part
            ' "50".
            Dim valueParts = Me._value.Value.ToString("." & New String("0"c, Me._maxLengthDecimal)).Split(CChar(System.Globalization.NumberFormatInfo.CurrentInfo.CurrencyDecimalSeparator))
            ' Leading zeros are trimmed. An empty integer part then gets a single "0" prepended,
            ' so 0.5 renders as "0" + separator + "50".
            Dim valueInteger = valueParts(0).TrimStart(CChar("0"))
            If valueParts.Length > 1 AndAlso Me._maxLengthDecimal > 0 Then
                valueInteger &= If(valueInteger.Length = 0, "0", "") & Me._decimalSeperator & valueParts(1)
            End If
            Me._txtField.Text = valueInteger
            ' If the composed text ends up empty, the box shows 0 instead of blank.
            If Me._txtField.Text.Length = 0 Then Me._txtField.Text = CStr(0)
        End If
        ' The label always mirrors the text box. A disabled field hides the text box and shows the
        ' label, and an enabled one does the reverse, so both are always rendered.
        Me._lblField.Text = Me._txtField.Text
        If Not MyBase.pIsEnabled Then : Me._txtField.Style.Add("display", "none") : Else : Me._lblField.Style.Add("display", "none") : End If
        Me._lblUnitLeft.Text = Me._unit
        Me._lblUnitRight.Text = Me._unit
        ' The popup title bar repeats the field's title.
        Me._lblTopTitle.Text = Me.pTitle
    End Sub

#End Region
End Class
End Namespace
