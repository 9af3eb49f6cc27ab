' Implements a form field that edits a nullable date/time value in one of four modes: a date
' textbox, a time textbox, both, or a horizontal strip of clickable days. The constructor builds
' the translations and child controls. OnInit detects the current culture's date and time order
' and separators and assembles the control tree. LoadPostData parses the posted text or hidden
' picker value back into _value. OnPreRender writes bs-* attributes, refills the inputs, builds
' the day strip and shows only the parts the mode uses. _value and _valueChanged link these
' stages, and mGetExceptions and mGetIsEmpty read the same inputs to report parse and range
' problems.
Imports System.Globalization
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls

Namespace BRIGHT_Framework.NWeb.NControls.NForm.NField
Public Class DateTime
    Inherits Field

    ''' <summary>
    ''' Field initializers run before this body, so the translation lists already exist when
    ''' mSetupTranslations fills them. The child controls are only created here and are placed into
    ''' the tree later in OnInit.
    ''' </summary>
    Sub New()
        mSetupTranslations()
        mSetupControls()
    End Sub

#Region "Properties"

    ''' <summary>
    ''' DATE and DATEPICKER both produce a date at midnight, and TIME produces today's date with the
    ''' entered time. The layouts in the comments are the defaults, which mInitDateTime may replace
    ''' with the culture's order and separator.
    ''' </summary>
    Public Enum EMode
        [DATE]     ' dd-mm-yyyy
        [TIME]     ' hh:mm:ss
        [DATETIME] ' dd-mm-yyyy hh:mm:ss
        [DATEPICKER] ' dd-mm-yyyy
    End Enum

    ''' <summary>
    ''' Defaults to DATE, the first enum member, until pMode is set.
    ''' </summary>
    Private _mode As EMode

    Public Property pMode As EMode
        Get
            Return _mode
        End Get
        Set(ByVal value As EMode)
            _mode = value
        End Set
    End Property

    ''' <summary>
    ''' Range used by mGetExceptions and sent to the client by mUpdateAttributes. Both bounds are
    ''' fixed at construction, a hundred years either side of the moment the instance was created,
    ''' and this class has no property that changes them.
    ''' </summary>
    Private _validationMinimum As Date = Date.Now.AddYears(-100)
    Private _validationMaximum As Date = Date.Now.AddYears(100)

    ''' <summary>
    ''' _valueChanged is raised only by the pValue setter and cleared by mLoadValue on postback.
    ''' mUpdateDateTime rewrites the textboxes only while it is set, so a value assigned in code
    ''' replaces posted text, and otherwise the posted text stays as typed.
    ''' </summary>
    Private _value As Date?
    Private _valueChanged As Boolean

    Public Property pValue As Date?
        Get
            Return _value
        End Get
        Set(ByVal iValue As Date?)
            ' Assigning any value, Nothing included, marks it changed, so the next PreRender
            ' rewrites both boxes; assigning Nothing clears the date box.
            _value = iValue
            _valueChanged = True
        End Set
    End Property

    Public Overrides ReadOnly Property pIsEmpty As Boolean
        Get
            Return mGetIsEmpty()
        End Get
    End Property

    ''' <summary>
    ''' Picker bounds may be given in either order, because every consumer takes the earlier and
    ''' later of their date parts. A range from ten days ahead back to today shows the same strip as
    ''' the reverse. The time of day of the bounds is ignored.
    ''' </summary>
    Private _datePickerFrom As Date = Date.Now
    Private _datePickerUntil As Date = Date.Now.AddDays(30)
    ''' <summary>
    ''' Excluded days are rendered but disabled and are never auto-selected; preferred days and
    ''' remarks only become cell attributes. All three are matched on the date part alone.
    ''' </summary>
    Private _datePickerExclude As IList(Of Date) = New List(Of Date)
    Private _datePickerPrefered As IList(Of Date) = New List(Of Date)
    Private _datePickerRemarks As IDictionary(Of Date, String) = New Dictionary(Of Date, String)
    ''' <summary>
    ''' Number of 40-pixel day cells the strip should show at once. When the range has no more days
    ''' than this, the navigation arrows are hidden.
    ''' </summary>
    Private _datePickerMinVisible As Integer
    ''' <summary>
    ''' Linked field whose value moves this picker's initial selection forward. Its ClientID is
    ''' passed to the client as bs-settings-fieldfrom.
    ''' </summary>
    Private _datePickerFromField As DateTime

    Public Property pDatePickerFrom As Date
        Get
            Return _datePickerFrom
        End Get
        Set(ByVal value As Date)
            _datePickerFrom = value
        End Set
    End Property
    Public Property pDatePickerUntil As Date
        Get
            Return _datePickerUntil
        End Get
        Set(ByVal value As Date)
            _datePickerUntil = value
        End Set
    End Property
    Public Property pDatePickerExclude As IList(Of Date)
        Get
            Return _datePickerExclude
        End Get
        Set(ByVal value As IList(Of Date))
            _datePickerExclude = value
        End Set
    End Property
    Public Property pDatePickerPrefered As IList(Of Date)
        Get
            Return _datePickerPrefered
        End Get
        Set(ByVal value As IList(Of Date))
            _datePickerPrefered = value
        End Set
    End Property
    Public Property pDatePickerRemarks As IDictionary(Of Date, String)
        Get
            Return _datePickerRemarks
        End Get
        Set(ByVal value As IDictionary(Of Date, String))
            _datePickerRemarks = value
        End Set
    End Property
    Public Property pDatePickerMinVisible As Integer
        Get
            Return _datePickerMinVisible
        End Get
        Set(ByVal value As Integer)
            _datePickerMinVisible = value
        End Set
    End Property
    Public Property pDatePickerFromField As DateTime
        Get
            Return _datePickerFromField
        End Get
        Set(ByVal value As DateTime)
            _datePickerFromField = value
        End Set
    End Property

#End Region

#Region "Translations"

    ''' <summary>
    ''' Days must stay in Sunday-first order and months January-first, because mUpdateDatePicker
    ''' indexes them with DayOfWeek (Sunday is 0) and Month - 1. A replacement list with fewer
    ''' entries makes that indexing throw.
    ''' </summary>
    Private _translationsDays As IList(Of String) = New List(Of String)
    Private _translationsMonths As IList(Of String) = New List(Of String)

    Public Property pTranslationsDays As IList(Of String)
        Get
            Return _translationsDays
        End Get
        Set(ByVal value As IList(Of String))
            _translationsDays = value
        End Set
    End Property
    Public Property pTranslationsMonths As IList(Of String)
        Get
            Return _translationsMonths
        End Get
        Set(ByVal value As IList(Of String))
            _translationsMonths = value
        End Set
    End Property

#End Region

#Region "Time"

    ''' <summary>
    ''' Shown in the time box only while no value is set; mGetValue never reads it, so it only
    ''' prefills the input.
    ''' </summary>
    Private _timeDefault As Date?
    ''' <summary>
    ''' Passed to the client as bs-settings-tabstop.
    ''' </summary>
    Private _timeTabStopYN As Boolean = True

    Public Property pTimeDefault As Date?
        Get
            Return _timeDefault
        End Get
        Set(ByVal value As Date?)
            _timeDefault = value
        End Set
    End Property
    Public Property pTimeTabStopYN As Boolean
        Get
            Return _timeTabStopYN
        End Get
        Set(ByVal value As Boolean)
            _timeTabStopYN = value
        End Set
    End Property

#End Region

#Region "Format"

    ''' <summary>
    ''' The member names double as format strings. mUpdateAttributes sends them lower-cased to the
    ''' client, and mGetValue finds each part's position in the split input from the index of its
    ''' letter in that name; for example, MDY puts month at 0, day at 1 and year at 2.
    ''' </summary>
    Public Enum EFormatDate
        DMY
        MDY
        YMD
    End Enum
    ''' <summary>
    ''' HM and MH have no seconds part. mInitDateTime picks them when the culture's long time
    ''' pattern shows no seconds, and the time box is then limited to five characters.
    ''' </summary>
    Public Enum EFormatTime
        HMS
        SMH
        HM
        MH
    End Enum

    ''' <summary>
    ''' Defaults that stay in place when the culture probe in mInitDateTime finds no matching order.
    ''' A format set through pFormatDate or pFormatTime before OnInit is overwritten whenever the
    ''' probe does match.
    ''' </summary>
    Private _formatDate As EFormatDate = EFormatDate.DMY
    Private _formatTime As EFormatTime = EFormatTime.HMS
    Private _dateSeparator As String = "-"
    Private _timeSeparator As String = ":"

    Public Property pFormatDate As EFormatDate
        Get
            Return _formatDate
        End Get
        Set(ByVal value As EFormatDate)
            _formatDate = value
        End Set
    End Property
    Public Property pFormatTime As EFormatTime
        Get
            Return _formatTime
        End Get
        Set(ByVal value As EFormatTime)
            _formatTime = value
        End Set
    End Property

#End Region

#Region "Disabled"

    ''' <summary>
    ''' Kept apart from WebControl.Enabled, which OnPreRender forces back to True. The disabled look
    ''' comes from swapping textboxes for labels and from the CSS classes chosen in mUpdateMode.
    ''' </summary>
    Private _isEnabledYN As Boolean = True

    Public Overrides Property pIsEnabled As Boolean
        Get
            Return _isEnabledYN
        End Get
        Set(ByVal value As Boolean)
            _isEnabledYN = value
        End Set
    End Property

#End Region

#Region "Controls"

    ''' <summary>
    ''' Each child control is created once per instance and reused. OnInit places them in the tree,
    ''' and PreRender only changes their attributes, styles and visibility, apart from the day cells
    ''' added to _ttrDatePickerContent.
    ''' </summary>
    Private _pnlDateTime As Panel
    Private _tblDateTime As Table
    Private _ttrDateTime As TableRow

    Private _ttdDateTimeDate As TableCell
    Private _pnlDateTimeDate As Panel
    Private _txtDateTimeDate As System.Web.UI.WebControls.TextBox
    Private _lblDateTimeDate As Label

    Private _ttdDateTimeTime As TableCell
    Private _pnlDateTimeTime As Panel
    Private _txtDateTimeTime As System.Web.UI.WebControls.TextBox
    Private _lblDateTimeTime As Label

    Private _pnlDatePicker As Panel
    ''' <summary>
    ''' The hidden input carries the selected picker day as fourteen digits, yyyyMMdd followed by
    ''' HHmmss. mUpdateDatePicker writes it and mGetValue reads it back by fixed positions.
    ''' </summary>
    Private _hdfDatePicker As HtmlControls.HtmlInputHidden
    Private _hbnDatePicker As HtmlControls.HtmlInputButton

    Private _tblDatePicker As Table
    Private _ttrDatePickerRemark As TableRow
    Private _ttdDatePickerRemark As TableCell
    Private _lblDatePickerRemark As Label
    Private _ttrDatePicker As TableRow
    Private _ttdDatePickerNavigationLeft As TableCell
    Private _ltrDatePickerNavigationLeft As Literal
    Private _ttdDatePickerContent As TableCell
    Private _pnlDatePickerContent As Panel
    Private _tblDatePickerContent As Table
    Private _ttrDatePickerContent As TableRow
    Private _ttdDatePickerNavigationRight As TableCell
    Private _ltrDatePickerNavigationRight As Literal

    ''' <summary>
    ''' Only instantiates the controls. IDs and parent links are assigned in OnInit, where the IDs
    ''' are derived from Me.ID.
    ''' </summary>
    Private Sub mSetupControls()
        _pnlDateTime = New Panel
        _tblDateTime = New Table
        _ttrDateTime = New TableRow

        _ttdDateTimeDate = New TableCell
        _pnlDateTimeDate = New Panel
        _txtDateTimeDate = New System.Web.UI.WebControls.TextBox
        _lblDateTimeDate = New Label

        _ttdDateTimeTime = New TableCell
        _pnlDateTimeTime = New Panel
        _txtDateTimeTime = New System.Web.UI.WebControls.TextBox
        _lblDateTimeTime = New Label

        _pnlDatePicker = New Panel
        _hdfDatePicker = New HtmlControls.HtmlInputHidden
        _hbnDatePicker = New HtmlControls.HtmlInputButton

        _tblDatePicker = New Table
        _ttrDatePickerRemark = New TableRow
        _ttdDatePickerRemark = New TableCell
        _lblDatePickerRemark = New Label
        _ttrDatePicker = New TableRow
        _ttdDatePickerNavigationLeft = New TableCell
        _ltrDatePickerNavigationLeft = New Literal
        _ttdDatePickerContent = New TableCell
        _pnlDatePickerContent = New Panel
        _tblDatePickerContent = New Table
        _ttrDatePickerContent = New TableRow
        _ttdDatePickerNavigationRight = New TableCell
        _ltrDatePickerNavigationRight = New Literal
    End Sub

#End Region

#Region "Events"

    ''' <summary>
    ''' Order matters here. Resources are registered first, and mInitDateTime detects the formats
    ''' before it sizes the time box. The whole child tree is in place before the base class
    ''' initializes and before any postback data is loaded.
    ''' </summary>
    Protected Overrides Sub OnInit(ByVal e As EventArgs)
        mInitRoot()
        mInitDateTime()
        mInitDatePicker()
        MyBase.OnInit(e)
    End Sub
    ''' <summary>
    ''' Parses the inputs into _value before deferring to the base class. The value is read from the
    ''' child controls' Text and Value, not from iPostCollection.
    ''' </summary>
    Public Overrides Function LoadPostData(ByVal iPostDatKey As String, ByVal iPostCollection As System.Collections.Specialized.NameValueCollection) As Boolean
        mLoadValue()
        Return MyBase.LoadPostData(iPostDatKey, iPostCollection)
    End Function
    ''' <summary>
    ''' Attributes are written first, then the input text and picker strip are built from _value,
    ''' and mUpdateMode runs last to decide which panels render. Enabled is forced to True so
    ''' WebControl never renders this field disabled; the disabled state is shown through the label
    ''' and class swaps instead.
    ''' </summary>
    Protected Overrides Sub OnPreRender(ByVal e As EventArgs)
        mUpdateAttributes()
        mUpdateDateTime()
        mUpdateDatePicker()
        mUpdateMode()
        Me.Enabled = True
        MyBase.OnPreRender(e)
    End Sub

#End Region

#Region "Functions"

#Region "Exceptions"

    ''' <summary>
    ''' Adds to the base list at most one parse error and, when a value parses, one message per
    ''' violated bound. A non-empty field that fails to parse gets only the invalid-date message,
    ''' because lValue stays Nothing and the range checks are skipped. An empty field adds nothing
    ''' here.
    ''' </summary>
    Public Overrides Function mGetExceptions() As IList(Of Exception)
        Dim lExceptions As IList(Of Exception) = MyBase.mGetExceptions()
        Dim lValue As Date? = Nothing
        Try
            If Not pIsEmpty Then
                ' True makes mGetValue rethrow its parse error so the Catch below can report it.
                lValue = mGetValue(True)
            End If
        Catch ex As Exception
            lExceptions.Add(New Exception(ValteVio.Language.FORM_INVALID_DATE_VALUE))
        End Try
        If lValue.HasValue Then
            ' The bound quoted in the message uses the mode's fixed layout, not the culture order
            ' detected in mInitDateTime.
            Dim lDateFormat As String = "{0:dd-MM-yyyy HH:mm:ss}"
            Select Case _mode
                Case EMode.DATE
                    lDateFormat = "{0:dd-MM-yyyy}"
                Case EMode.DATEPICKER
                    lDateFormat = "{0:dd-MM-yyyy}"
                Case EMode.DATETIME
                    lDateFormat = "{0:dd-MM-yyyy HH:mm:ss}"
                Case EMode.TIME
                    lDateFormat = "{0:HH:mm:ss}"
            End Select
            ' Picker values are at midnight, so a value on the earlier picker bound itself passes this check.
            Dim lPickerMin As Date = ({_datePickerFrom.Date, _datePickerUntil.Date}).Min
            Dim lPickerMax As Date = ({_datePickerFrom.Date, _datePickerUntil.Date}).Max
            ' In picker mode the message quotes the stricter of the two lower bounds. With a
            ' picker starting today and a validation minimum a hundred years back, the picker
            ' start is quoted.
            If lValue.Value < _validationMinimum OrElse (_mode = EMode.DATEPICKER AndAlso lValue.Value < lPickerMin) Then
                lExceptions.Add(New Exception(ValteVio.Language.FORM_INVALID_DATE_BEFOREMINIMUM.Replace("[x]", String.Format(CultureInfo.CurrentCulture, lDateFormat, If(_mode = EMode.DATEPICKER AndAlso lPickerMin > _validationMinimum, lPickerMin, _validationMinimum)))))
            End If
            ' Mirror of the lower check: the earlier of the picker end and _validationMaximum is
            ' quoted.
            If lValue.Value > _validationMaximum OrElse (_mode = EMode.DATEPICKER AndAlso lValue.Value > lPickerMax) Then
                lExceptions.Add(New Exception(ValteVio.Language.FORM_INVALID_DATE_AFTERMAXIMUM.Replace("[x]", String.Format(CultureInfo.CurrentCulture, lDateFormat, If(_mode = EMode.DATEPICKER AndAlso lPickerMax < _validationMaximum, lPickerMax, _validationMaximum)))))
            End If
        End If
        Return lExceptions
    End Function

#End Region

#Region "Focus"

    ''' <summary>
    ''' The date box gets focus whenever a date is shown, the time box only in TIME mode, and the
    ''' picker button in DATEPICKER mode, which has no textbox.
    ''' </summary>
    Protected Overrides Function mGetFocusControl() As Control
        Dim lTextbox As Control = Nothing
        Select Case _mode
            Case EMode.DATE
                lTextbox = _txtDateTimeDate
            Case EMode.TIME
                lTextbox = _txtDateTimeTime
            Case EMode.DATETIME
                lTextbox = _txtDateTimeDate
            Case EMode.DATEPICKER
                lTextbox = _hbnDatePicker
        End Select
        Return lTextbox
    End Function

#End Region

#End Region

#Region "Methods"

#Region "Translations"

    Private Sub mSetupTranslations()
        ' Clearing first means a repeated call still leaves exactly seven days and twelve months.
        _translationsDays.Clear()
        _translationsDays.Add(ValteVio.Language.GENERAL_SUNDAY_SHORT)
        _translationsDays.Add(ValteVio.Language.GENERAL_MONDAY_SHORT)
        _translationsDays.Add(ValteVio.Language.GENERAL_TUESDAY_SHORT)
        _translationsDays.Add(ValteVio.Language.GENERAL_WEDNESDAY_SHORT)
        _translationsDays.Add(ValteVio.Language.GENERAL_THURSDAY_SHORT)
        _translationsDays.Add(ValteVio.Language.GENERAL_FRIDAY_SHORT)
        _translationsDays.Add(ValteVio.Language.GENERAL_SATURDAY_SHORT)

        _translationsMonths.Clear()
        _translationsMonths.Add(ValteVio.Language.GENERAL_JANUARY_SHORT)
        _translationsMonths.Add(ValteVio.Language.GENERAL_FEBRUARY_SHORT)
        _translationsMonths.Add(ValteVio.Language.GENERAL_MARCH_SHORT)
        _translationsMonths.Add(ValteVio.Language.GENERAL_APRIL_SHORT)
        _translationsMonths.Add(ValteVio.Language.GENERAL_MAY_SHORT)
        _translationsMonths.Add(ValteVio.Language.GENERAL_JUNE_SHORT)
        _translationsMonths.Add(ValteVio.Language.GENERAL_JULY_SHORT)
        _translationsMonths.Add(ValteVio.Language.GENERAL_AUGUST_SHORT)
        _translationsMonths.Add(ValteVio.Language.GENERAL_SEPTEMBER_SHORT)
        _translationsMonths.Add(ValteVio.Language.GENERAL_OCTOBER_SHORT)
        _translationsMonths.Add(ValteVio.Language.GENERAL_NOVEMBER_SHORT)
        _translationsMonths.Add(ValteVio.Language.GENERAL_DECEMBER_SHORT)
    End Sub

#End Region

#Region "Initialization"

    Private Sub mInitRoot()
        ' Registers one stylesheet and five scripts by resource name. The bs-class values written
        ' in mUpdateAttributes, FieldDateTimeCommon and FieldDateTimeDatePicker, match the names
        ' of two of these scripts.
        pPage.pClientScript.mAddResource(Me, "BRIGHT_Framework.FieldDateTime.css", False)
        pPage.pClientScript.mAddResource(Me, "BRIGHT_Framework.FieldDateTimeCommon.js", False)
        pPage.pClientScript.mAddResource(Me, "BRIGHT_Framework.FieldDateTimeCommonDate.js", False)
        pPage.pClientScript.mAddResource(Me, "BRIGHT_Framework.FieldDateTimeCommonTime.js", False)
        pPage.pClientScript.mAddResource(Me, "BRIGHT_Framework.FieldDateTimeDatePicker.js", False)
        pPage.pClientScript.mAddResource(Me, "BRIGHT_Framework.FieldDateTimeDatePickerItem.js", False)
    End Sub
    Private Sub mInitDateTime()
        ' Formats a probe date with distinct digit groups using the culture's short date pattern,
        ' then reads the component order from where each group appears. For example, a culture
        ' that gives 22/11/9999 puts the year at 6, month at 3 and day at 0, which yields DMY.
        With String.Format(CultureInfo.CurrentCulture, "{0:d}", New Date(9999, 11, 22))
            Dim RowComponentIndex As Integer = .IndexOf("9999")
            Dim MonthComponentIndex As Integer = .IndexOf("11")
            Dim DayComponentIndex As Integer = .IndexOf("22")
            If RowComponentIndex >= 0 AndAlso
               MonthComponentIndex >= 0 AndAlso
               DayComponentIndex >= 0 Then

                ' With the digit groups removed, only separators and other literal text remain,
                ' and the first remaining character becomes the separator. 22/11/9999 leaves //
                ' and gives '/'.
                _dateSeparator = .Replace("9999", "").Replace("11", "").Replace("22", "").First
                ' Any order other than these three tested ones leaves the previous _formatDate in
                ' place.
                If RowComponentIndex > MonthComponentIndex AndAlso
                   MonthComponentIndex > DayComponentIndex Then
                    _formatDate = EFormatDate.DMY
                End If
                If RowComponentIndex > DayComponentIndex AndAlso
                   DayComponentIndex > MonthComponentIndex Then
                    _formatDate = EFormatDate.MDY
                End If
                If DayComponentIndex > MonthComponentIndex AndAlso
                   MonthComponentIndex > RowComponentIndex Then
                    _formatDate = EFormatDate.YMD
                End If
            End If

            ' The same probe applied to the long time pattern. 10:33:44 places hour at 0, minute
            ' at 3 and second at 6, which selects HMS with separator ':'.
            With String.Format(CultureInfo.CurrentCulture, "{0:T}", New Date(9999, 11, 22, 10, 33, 44))
            Dim HourComponentIndex As Integer = .IndexOf("10")
            Dim MinuteComponentIndex As Integer = .IndexOf("33")
            Dim SecondComponentIndex As Integer = .IndexOf("44")
            If HourComponentIndex >= 0 AndAlso
               MinuteComponentIndex >= 0 AndAlso
               SecondComponentIndex >= 0 Then

                _timeSeparator = .Replace("10", "").Replace("33", "").Replace("44", "").First
                If SecondComponentIndex > MinuteComponentIndex AndAlso
                   MinuteComponentIndex > HourComponentIndex Then
                    _formatTime = EFormatTime.HMS
                End If
                If HourComponentIndex > MinuteComponentIndex AndAlso
                   MinuteComponentIndex > SecondComponentIndex Then
                    _formatTime = EFormatTime.SMH
                End If
            ElseIf HourComponentIndex >= 0 AndAlso
                   MinuteComponentIndex >= 0 AndAlso
                   SecondComponentIndex = -1 Then

                ' Reached when the long time pattern shows no seconds. 10:33 has minute after
                ' hour, which gives HM.
                _timeSeparator = .Replace("10", "").Replace("33", "").First
                If MinuteComponentIndex > HourComponentIndex Then
                    _formatTime = EFormatTime.HM
                End If
                If HourComponentIndex > MinuteComponentIndex Then
                    _formatTime = EFormatTime.MH
                End If
            End If
            End With
        End With

        'controls
        Me.Controls.Add(_pnlDateTime)
        ' Zero padding, spacing and border keep the date and time cells flush; the look comes from
        ' the sFieldDateTime class.
        _tblDateTime.CellPadding = 0
        _tblDateTime.CellSpacing = 0
        _tblDateTime.BorderWidth = 0
        _tblDateTime.CssClass = "sFieldDateTime"
        _pnlDateTime.Controls.Add(_tblDateTime)

        'date
        _tblDateTime.Rows.Add(_ttrDateTime)
        _ttrDateTime.Cells.Add(_ttdDateTimeDate)
        _ttdDateTimeDate.Controls.Add(_pnlDateTimeDate)
        ' Child IDs are derived from Me.ID, so the field's ID must already be set when Init runs.
        _txtDateTimeDate.ID = Me.ID & "-datetime-date"
        ' Ten characters fit two two-digit parts, a four-digit year and two one-character
        ' separators, as in 22-11-9999.
        _txtDateTimeDate.MaxLength = 10
        _txtDateTimeDate.CssClass = "sControlDefault sFieldDateTimeDate"
        _pnlDateTimeDate.Controls.Add(_txtDateTimeDate)
        _pnlDateTimeDate.Controls.Add(_lblDateTimeDate)

        'time
        _ttrDateTime.Cells.Add(_ttdDateTimeTime)
        _ttdDateTimeTime.Controls.Add(_pnlDateTimeTime)
        _txtDateTimeTime.ID = Me.ID & "-datetime-time"
        ' Eight characters hold hh:mm:ss and five hold hh:mm. This relies on the time format
        ' detected just above.
        _txtDateTimeTime.MaxLength = If(pFormatTime = EFormatTime.HMS OrElse pFormatTime = EFormatTime.SMH, 8, 5)
        _txtDateTimeTime.CssClass = "sControlDefault sFieldDateTimeTime"
        _pnlDateTimeTime.Controls.Add(_txtDateTimeTime)
        _pnlDateTimeTime.Controls.Add(_lblDateTimeTime)
    End Sub
    ''' <summary>
    ''' Builds the picker skeleton. A hidden input and a button come first, then a table with a
    ''' remark row spanning three cells above a row of left arrow, content and right arrow. The
    ''' remark cell and content table start with display:none, and the day cells are added later in
    ''' mUpdateDatePicker.
    ''' </summary>
    Private Sub mInitDatePicker()
        Me.Controls.Add(_pnlDatePicker)
        _hdfDatePicker.ID = Me.ID & "-picker-field"
        _pnlDatePicker.Controls.Add(_hdfDatePicker)
        _hbnDatePicker.ID = Me.ID & "-picker-button"
        _hbnDatePicker.Attributes.Add("class", "sDefaultHide")
        _pnlDatePicker.Controls.Add(_hbnDatePicker)

        _tblDatePicker.CellPadding = 0
        _tblDatePicker.CellSpacing = 0
        _tblDatePicker.BorderWidth = 0
        _tblDatePicker.CssClass = "sFieldDateTimeDatePickerMain"
        _pnlDatePicker.Controls.Add(_tblDatePicker)
        _tblDatePicker.Rows.Add(_ttrDatePickerRemark)
        _ttrDatePickerRemark.Cells.Add(_ttdDatePickerRemark)
        _ttdDatePickerRemark.Style.Add("display", "none")
        _ttdDatePickerRemark.CssClass = "sFieldDateTimeDatePickerRemark"
        _ttdDatePickerRemark.ColumnSpan = 3
        _ttdDatePickerRemark.HorizontalAlign = HorizontalAlign.Center
        _ttdDatePickerRemark.Controls.Add(_lblDatePickerRemark)
        _tblDatePicker.Rows.Add(_ttrDatePicker)
        _ttdDatePickerNavigationLeft.CssClass = "sFieldDateTimeDatePickerNavigationLeft"
        ' Hooks the selectstart event to mDisableTextSelection; the same handler is attached to
        ' the content cell and to the picker row below.
        _ttdDatePickerNavigationLeft.Attributes.Add("onselectstart", "javascript: return mDisableTextSelection(event);")
        _ttrDatePicker.Cells.Add(_ttdDatePickerNavigationLeft)
        _ltrDatePickerNavigationLeft.Text = "&lt;"
        _ttdDatePickerNavigationLeft.Controls.Add(_ltrDatePickerNavigationLeft)
        _ttdDatePickerContent.Attributes.Add("onselectstart", "javascript: return mDisableTextSelection(event);")
        _ttrDatePicker.Cells.Add(_ttdDatePickerContent)
        _pnlDatePickerContent.CssClass = "sFieldDateTimeDatePickerContent"
        _ttdDatePickerContent.Controls.Add(_pnlDatePickerContent)
        _tblDatePickerContent.Style.Add("display", "none")
        _tblDatePickerContent.Width = Unit.Percentage(100)
        _tblDatePickerContent.CellPadding = 0
        _tblDatePickerContent.CellSpacing = 0
        _tblDatePickerContent.BorderWidth = 0
        _pnlDatePickerContent.Controls.Add(_tblDatePickerContent)
        _ttrDatePickerContent.Width = Unit.Percentage(100)
        _tblDatePickerContent.Rows.Add(_ttrDatePickerContent)
        _ttdDatePickerNavigationRight.CssClass = "sFieldDateTimeDatePickerNavigationRight"
        _ttrDatePicker.Attributes.Add("onselectstart", "javascript: return mDisableTextSelection(event);")
        _ttrDatePicker.Cells.Add(_ttdDatePickerNavigationRight)
        _ltrDatePickerNavigationRight.Text = "&gt;"
        _ttdDatePickerNavigationRight.Controls.Add(_ltrDatePickerNavigationRight)
    End Sub

#End Region

#Region "Value"

    ''' <summary>
    ''' Runs only for an enabled field on postback, so a disabled field keeps whatever _value it
    ''' already had. Clearing _valueChanged stops mUpdateDateTime from rewriting the posted text.
    ''' Unparseable input becomes Nothing here without an error; mGetExceptions reports it later by
    ''' parsing again.
    ''' </summary>
    Private Sub mLoadValue()
        If pIsEnabled AndAlso pIsPostback Then
            _valueChanged = False

            _value = mGetValue(False)

            ' Picker values are cut to midnight and dropped if they fall outside the picker range.
            ' For example, a posted day one past the later bound becomes Nothing.
            If _value.HasValue AndAlso _mode = EMode.DATEPICKER Then
                _value = _value.Value.Date
                Dim lMin As Date = ({_datePickerFrom.Date, _datePickerUntil.Date}).Min
                Dim lMax As Date = ({_datePickerFrom.Date, _datePickerUntil.Date}).Max
                If _value.Value < lMin OrElse _value.Value > lMax Then
                    _value = Nothing
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Writes the settings read on the client. Each part gets bs-master set to this field's
    ''' ClientID plus a bs-id naming its role, and the root carries the mode, the limits and the
    ''' linked field. The limits use yyyy-MM-dd-HH-mm-ss, a fixed order independent of culture.
    ''' </summary>
    Private Sub mUpdateAttributes()

        ' An existing bs-class is kept, so a caller can choose its own client class before
        ' PreRender.
        If Me.Attributes("bs-class") Is Nothing Then
            Me.Attributes.Add("bs-class", If(_mode <> EMode.DATEPICKER, "FieldDateTimeCommon", "FieldDateTimeDatePicker"))
        End If
        If _datePickerFromField IsNot Nothing Then
            Me.Attributes.Add("bs-settings-fieldfrom", _datePickerFromField.ClientID)
        End If

        Me.Attributes.Add("bs-settings-validation-minimum", String.Format("{0:yyyy-MM-dd-HH-mm-ss}", _validationMinimum))
        Me.Attributes.Add("bs-settings-validation-maximum", String.Format("{0:yyyy-MM-dd-HH-mm-ss}", _validationMaximum))
        ' The mode is written as the enum's numeric value: DATE 0, TIME 1, DATETIME 2, DATEPICKER
        ' 3.
        Me.Attributes.Add("bs-settings-mode", _mode)

        _txtDateTimeDate.Attributes.Add("bs-master", Me.ClientID)
        _txtDateTimeDate.Attributes.Add("bs-id", "date")
        _txtDateTimeDate.Attributes.Add("bs-focus", "1")
        ' Sent as dmy, mdy or ymd; the time box below receives hms, smh, hm or mh the same way.
        _txtDateTimeDate.Attributes.Add("bs-settings-format", [Enum].GetName(GetType(EFormatDate), _formatDate).ToLower)
        _txtDateTimeDate.Attributes.Add("bs-settings-separator", _dateSeparator)

        _lblDateTimeDate.Attributes.Add("bs-master", Me.ClientID)
        _lblDateTimeDate.Attributes.Add("bs-id", "date-disabled")

        _txtDateTimeTime.Attributes.Add("bs-master", Me.ClientID)
        _txtDateTimeTime.Attributes.Add("bs-id", "time")
        _txtDateTimeTime.Attributes.Add("bs-focus", "1")
        _txtDateTimeTime.Attributes.Add("bs-settings-format", [Enum].GetName(GetType(EFormatTime), _formatTime).ToLower)
        _txtDateTimeTime.Attributes.Add("bs-settings-tabstop", If(_timeTabStopYN, "true", "false"))

        _lblDateTimeTime.Attributes.Add("bs-master", Me.ClientID)
        _lblDateTimeTime.Attributes.Add("bs-id", "time-disabled")

        _pnlDateTimeDate.Attributes.Add("bs-master", Me.ClientID)
        _pnlDateTimeDate.Attributes.Add("bs-id", "panel")

        _lblDatePickerRemark.Attributes.Add("bs-master", Me.ClientID)
        _lblDatePickerRemark.Attributes.Add("bs-id", "picker-remark")

        _ttdDatePickerNavigationLeft.Attributes.Add("bs-master", Me.ClientID)
        _ttdDatePickerNavigationLeft.Attributes.Add("bs-id", "picker-navigation-left")

        _ttdDatePickerNavigationRight.Attributes.Add("bs-master", Me.ClientID)
        _ttdDatePickerNavigationRight.Attributes.Add("bs-id", "picker-navigation-right")

        _ttdDatePickerContent.Attributes.Add("bs-master", Me.ClientID)
        _ttdDatePickerContent.Attributes.Add("bs-id", "picker-content-cell")

        _pnlDatePickerContent.Attributes.Add("bs-master", Me.ClientID)
        _pnlDatePickerContent.Attributes.Add("bs-id", "picker-content-panel")

        _tblDatePickerContent.Attributes.Add("bs-master", Me.ClientID)
        _tblDatePickerContent.Attributes.Add("bs-id", "picker-content-table")

        _ttrDatePickerContent.Attributes.Add("bs-master", Me.ClientID)
        _ttrDatePickerContent.Attributes.Add("bs-id", "picker-content-tablerow")

        _hbnDatePicker.Attributes.Add("bs-master", Me.ClientID)
        _hbnDatePicker.Attributes.Add("bs-id", "picker-button")

        _hdfDatePicker.Attributes.Add("bs-master", Me.ClientID)
        _hdfDatePicker.Attributes.Add("bs-id", "picker-field")

    End Sub
    Private Sub mUpdateDateTime()
        ' Text is derived from _value only when pValue was assigned since the last load. With MDY
        ' and separator '/', a value of 9999-11-22 10:33:44 fills the boxes with 11/22/9999 and
        ' 10:33:44.
        If _valueChanged Then
            Select Case _formatDate
                Case EFormatDate.DMY
                    _txtDateTimeDate.Text = If(_value.HasValue, String.Format("{0:dd" & _dateSeparator & "MM" & _dateSeparator & "yyyy}", _value.Value), "")
                Case EFormatDate.MDY
                    _txtDateTimeDate.Text = If(_value.HasValue, String.Format("{0:MM" & _dateSeparator & "dd" & _dateSeparator & "yyyy}", _value.Value), "")
                Case EFormatDate.YMD
                    _txtDateTimeDate.Text = If(_value.HasValue, String.Format("{0:yyyy" & _dateSeparator & "MM" & _dateSeparator & "dd}", _value.Value), "")
                Case Else
                    Throw New Exception("Date-Format not supported")
            End Select
            Select Case _formatTime
                Case EFormatTime.HMS
                    ' With no value, the time box falls back to pTimeDefault, so a preset time can
                    ' appear beside an empty date.
                    If _value.HasValue Then
                        _txtDateTimeTime.Text = String.Format("{0:HH:mm:ss}", _value.Value)
                    ElseIf _timeDefault.HasValue Then
                        _txtDateTimeTime.Text = String.Format("{0:HH:mm:ss}", _timeDefault.Value)
                    Else
                        _txtDateTimeTime.Text = ""
                    End If
                Case EFormatTime.SMH
                    If _value.HasValue Then
                        _txtDateTimeTime.Text = String.Format("{0:ss:mm:HH}", _value.Value)
                    ElseIf _timeDefault.HasValue Then
                        _txtDateTimeTime.Text = String.Format("{0:ss:mm:HH}", _timeDefault.Value)
                    Else
                        _txtDateTimeTime.Text = ""
                    End If
                Case EFormatTime.HM
                    If _value.HasValue Then
                        _txtDateTimeTime.Text = String.Format("{0:HH:mm}", _value.Value)
                    ElseIf _timeDefault.HasValue Then
                        _txtDateTimeTime.Text = String.Format("{0:HH:mm}", _timeDefault.Value)
                    Else
                        _txtDateTimeTime.Text = ""
                    End If
                Case EFormatTime.MH
                    If _value.HasValue Then
                        _txtDateTimeTime.Text = String.Format("{0:mm:HH}", _value.Value)
                    ElseIf _timeDefault.HasValue Then
                        _txtDateTimeTime.Text = String.Format("{0:mm:HH}", _timeDefault.Value)
                    Else
                        _txtDateTimeTime.Text = ""
                    End If
                Case Else
                    Throw New Exception("Time-Format not supported")
            End Select

            'disable
            _lblDateTimeDate.Text = _txtDateTimeDate.Text
            _lblDateTimeTime.Text = _txtDateTimeTime.Text
            ' The labels mirror the textboxes. A disabled field hides the textboxes and shows the
            ' labels. This swap sits inside the _valueChanged branch, so it happens only on
            ' requests where pValue was assigned.
            If pIsEnabled Then
                _txtDateTimeDate.Style.Add("display", "block")
                _txtDateTimeTime.Style.Add("display", "block")
                _lblDateTimeDate.Style.Add("display", "none")
                _lblDateTimeTime.Style.Add("display", "none")
            Else
                _txtDateTimeDate.Style.Add("display", "none")
                _txtDateTimeTime.Style.Add("display", "none")
                _lblDateTimeDate.Style.Add("display", "block")
                _lblDateTimeTime.Style.Add("display", "block")
            End If
        End If
    End Sub
    ''' <summary>
    ''' Builds one 40-pixel cell per day from the earlier to the later bound, inclusive. Equal
    ''' bounds give one cell, and bounds thirty days apart give 31 cells in a content table 1240
    ''' pixels wide.
    ''' </summary>
    Private Sub mUpdateDatePicker()
        If _mode = EMode.DATEPICKER Then
            Dim lDates As IList(Of Date) = New List(Of Date)
            Dim lDate1 = If(_datePickerFrom.Date < _datePickerUntil.Date, _datePickerFrom.Date, _datePickerUntil.Date)
            Dim lDate2 = If(_datePickerFrom.Date > _datePickerUntil.Date, _datePickerFrom.Date, _datePickerUntil.Date)
            Dim lDateCurrent As Date
            While lDate1 <= lDate2
                lDates.Add(lDate1)
                lDate1 = lDate1.AddDays(1)
            End While

            ' The initial selection starts at _value or the from-bound. It is pushed forward to
            ' the linked field's value when that value is later, and then becomes the nearest
            ' non-excluded day on or after it.
            lDateCurrent = If(_value.HasValue, _value, _datePickerFrom.Date)
            If _datePickerFromField IsNot Nothing Then
                If _datePickerFromField.pValue.HasValue AndAlso lDateCurrent < _datePickerFromField.pValue Then
                    lDateCurrent = _datePickerFromField.pValue
                End If
            End If
            ' TimeSpan.Days truncates toward zero, so a start with a time of day still admits its
            ' own midnight: ten hours after a day's midnight gives Days 0, and that day qualifies.
            ' When no day qualifies, FirstOrDefault yields Date.MinValue. No cell is then marked
            ' selected, and mLoadValue later drops the posted value as outside the range.
            lDateCurrent = (From c In lDates Where Not mIsExcluded(c) And (c - lDateCurrent).Days >= 0 Order By (Math.Abs((lDateCurrent - c).Days)) Select c).FirstOrDefault

            ' Six zeros append midnight so the fixed substrings in mGetValue read hours, minutes
            ' and seconds as 0.
            _hdfDatePicker.Value = String.Format("{0:yyyyMMdd}", lDateCurrent) & "000000"

            ' The visible width is pDatePickerMinVisible times 40 pixels, so 7 visible days give
            ' 280.
            Attributes.Add("MinWidth", _datePickerMinVisible * 40)
            _tblDatePickerContent.Width = lDates.Count * 40
            If lDates.Count <= _datePickerMinVisible Then
                _ttdDatePickerNavigationLeft.Style.Add("display", "none")
                _ttdDatePickerNavigationRight.Style.Add("display", "none")
            End If

            For Each lDate As Date In lDates
                Dim lTableCellDate As New TableCell
                lTableCellDate.Width = 40
                lTableCellDate.CssClass = "sFieldDateTimeDatePickerItem"
                ' Each cell carries its day in the hidden field's fourteen-digit form plus
                ' enabled, preferred, selected and remark attributes.
                lTableCellDate.Attributes.Add("DateValue", String.Format("{0:yyyyMMdd}", lDate) & "000000")
                lTableCellDate.Attributes.Add("DateEnabled", If(mIsExcluded(lDate), "false", "true"))
                lTableCellDate.Attributes.Add("DatePrefered", If(mIsPrefered(lDate), "true", "false"))
                lTableCellDate.Attributes.Add("DateSelected", If(lDateCurrent.Date = lDate.Date, "true", "false"))
                lTableCellDate.Attributes.Add("DateRemark", mGetRemark(lDate))
                _ttrDatePickerContent.Cells.Add(lTableCellDate)
                Dim lPanelDay As New Panel
                lPanelDay.CssClass = "sFieldDateTimeDatePickerItemDayName"
                lTableCellDate.Controls.Add(lPanelDay)
                Dim lLabelDay As New Label
                ' DayOfWeek counts Sunday as 0, matching the order of _translationsDays.
                lLabelDay.Text = _translationsDays(lDate.Date.DayOfWeek)
                lPanelDay.Controls.Add(lLabelDay)
                Dim lPanelDayNumber As New Panel
                lPanelDayNumber.CssClass = "sFieldDateTimeDatePickerItemDayNumber"
                lTableCellDate.Controls.Add(lPanelDayNumber)
                Dim lLabelDayNumber As New Label
                lLabelDayNumber.Text = lDate.Date.Day
                lPanelDayNumber.Controls.Add(lLabelDayNumber)
                Dim lPanelMonth As New Panel
                lPanelMonth.CssClass = "sFieldDateTimeDatePickerItemMonthName"
                lTableCellDate.Controls.Add(lPanelMonth)
                Dim lLabelMonth As New Label
                ' Month runs 1 to 12 while the list starts at index 0.
                lLabelMonth.Text = _translationsMonths(lDate.Date.Month - 1)
                lPanelMonth.Controls.Add(lLabelMonth)
            Next
        End If
    End Sub
    ''' <summary>
    ''' Sets visibility per mode; hidden controls stay in the tree but do not render. Only DATETIME
    ''' restyles the two inner panels as separate fields, and only DATEPICKER sets this control's
    ''' own CssClass.
    ''' </summary>
    Private Sub mUpdateMode()
        Select Case _mode
            Case EMode.DATE
                _pnlDateTime.Visible = True
                _pnlDatePicker.Visible = False
                _hbnDatePicker.Visible = False
                _ttdDateTimeDate.Visible = True
                _ttdDateTimeTime.Visible = False
            Case EMode.TIME
                _pnlDateTime.Visible = True
                _pnlDatePicker.Visible = False
                _hbnDatePicker.Visible = False
                _ttdDateTimeDate.Visible = False
                _ttdDateTimeTime.Visible = True
            Case EMode.DATETIME
                _pnlDateTime.Visible = True
                _pnlDatePicker.Visible = False
                _hbnDatePicker.Visible = False
                _ttdDateTimeDate.Visible = True
                _ttdDateTimeTime.Visible = True
                ' Outer styling is switched off while each inner panel below receives the
                ' sFieldGeneral classes, Field settings and an 80px minimum width of its own.
                pEnableStyle = False
                _pnlDateTimeDate.CssClass = If(MyBase.pIsEnabled, "sFieldGeneral sFieldGeneralStyle", "sFieldGeneralDisabled")
                _pnlDateTimeDate.Attributes.Add("bs-class", "Field")
                _pnlDateTimeDate.Attributes.Add("bs-id", "date-field")
                _pnlDateTimeTime.Attributes.Add("bs-master", Me.ClientID)
                _pnlDateTimeDate.Attributes.Add("bs-settings-focus", "false")
                _pnlDateTimeDate.Attributes.Add("bs-settings-enabled", If(Me.pIsEnabled, "true", "false"))
                _pnlDateTimeDate.Attributes.Add("bs-settings-autopostback", If(Me.pAutoPostBack, "true", "false"))
                _pnlDateTimeDate.Attributes.Add("bs-settings-enablestyle", "true")

                _pnlDateTimeDate.Style.Add("min-width", "80px")

                _pnlDateTimeTime.CssClass = If(MyBase.pIsEnabled, "sFieldGeneral sFieldGeneralStyle", "sFieldGeneralDisabled")
                _pnlDateTimeTime.Attributes.Add("bs-class", "Field")
                _pnlDateTimeTime.Attributes.Add("bs-id", "time-field")
                _pnlDateTimeTime.Attributes.Add("bs-master", Me.ClientID)
                _pnlDateTimeTime.Attributes.Add("bs-settings-focus", "false")
                _pnlDateTimeTime.Attributes.Add("bs-settings-enabled", If(Me.pIsEnabled, "true", "false"))
                _pnlDateTimeTime.Attributes.Add("bs-settings-autopostback", If(Me.pAutoPostBack, "true", "false"))
                _pnlDateTimeTime.Attributes.Add("bs-settings-enablestyle", "true")

                _pnlDateTimeTime.Style.Add("min-width", "80px")

            Case EMode.DATEPICKER
                Me.CssClass = If(MyBase.pIsEnabled, "sFieldGeneral sFieldGeneralStyle", "sFieldGeneralDisabled")
                _pnlDateTime.Visible = False
                _pnlDatePicker.Visible = True
                _hbnDatePicker.Visible = True
        End Select
    End Sub

    ''' <summary>
    ''' Linear scan comparing date parts; an empty list excludes nothing.
    ''' </summary>
    Private Function mIsExcluded(ByVal iDate As Date) As Boolean
        Dim lReturn As Boolean = False
        For Each lDateCurrent As Date In _datePickerExclude
            If lDateCurrent.Date = iDate.Date Then
                lReturn = True
                Exit For
            End If
        Next
        Return lReturn
    End Function
    Private Function mIsPrefered(ByVal iDate As Date) As Boolean
        Dim lReturn As Boolean = False
        For Each lDateCurrent As Date In _datePickerPrefered
            If lDateCurrent.Date = iDate.Date Then
                lReturn = True
                Exit For
            End If
        Next
        Return lReturn
    End Function
    ''' <summary>
    ''' Returns the remark of the first key on the same day. Double quotes become single quotes
    ''' before the text goes into the DateRemark attribute. An empty remark is returned as Nothing,
    ''' the same as a day with no remark.
    ''' </summary>
    Private Function mGetRemark(ByVal iDate As Date) As String
        Dim lReturn As String = Nothing
        For Each lDateCurrent As KeyValuePair(Of Date, String) In _datePickerRemarks
            If lDateCurrent.Key.Date = iDate.Date Then
                lReturn = lDateCurrent.Value
                Exit For
            End If
        Next
        If lReturn IsNot Nothing Then lReturn = lReturn.Replace("""", "'")
        If lReturn IsNot Nothing AndAlso lReturn.Length = 0 Then lReturn = Nothing
        Return lReturn
    End Function

    ''' <summary>
    ''' Assembles a value from whichever inputs hold text, converting each string part to Integer
    ''' implicitly. Any failure, such as a missing part, a non-numeric part or an impossible day,
    ''' yields Nothing, or is rethrown when iThrowException is True.
    ''' </summary>
    Private Function mGetValue(Optional ByVal iThrowException As Boolean = False) As Date?
        Dim lReturn As Date? = Nothing
        Try
            Dim lYear As Integer? = Nothing
            Dim lMonth As Integer? = Nothing
            Dim lDay As Integer? = Nothing
            Dim lHour As Integer? = Nothing
            Dim lMinute As Integer? = Nothing
            Dim lSecond As Integer? = Nothing

            If _txtDateTimeDate.Text.Length > 0 Then
                Dim lFormat As String = [Enum].GetName(GetType(EFormatDate), _formatDate).ToLower
                ' Part positions come from the format name. dmy gives y 2, m 1 and d 0, so
                ' 22-11-9999 split on '-' reads day 22, month 11 and year 9999.
                Dim lY As Integer = lFormat.IndexOf("y")
                Dim lM As Integer = lFormat.IndexOf("m")
                Dim lD As Integer = lFormat.IndexOf("d")
                Dim lParts As String() = _txtDateTimeDate.Text.Split(_dateSeparator)
                lYear = lParts(lY)
                lMonth = lParts(lM)
                lDay = lParts(lD)
            End If
            If _txtDateTimeTime.Text.Length > 0 Then
                Dim lFormat As String = [Enum].GetName(GetType(EFormatTime), _formatTime).ToLower
                Dim lH As Integer = lFormat.IndexOf("h")
                Dim lM As Integer = lFormat.IndexOf("m")
                Dim lS As Integer = lFormat.IndexOf("s")
                ' Time parts are split on ':'. With hm the seconds index is -1, so lSecond stays
                ' Nothing.
                Dim lParts As String() = _txtDateTimeTime.Text.Split(":"c)
                lHour = lParts(lH)
                lMinute = lParts(lM)
                If lS >= 0 Then
                    lSecond = lParts(lS)
                End If
            End If
            ' A non-empty hidden picker value overrides whatever was read from the textboxes,
            ' whatever the mode.
            If _hdfDatePicker.Value.Length > 0 Then
                lYear = _hdfDatePicker.Value.Substring(0, 4)
                lMonth = _hdfDatePicker.Value.Substring(4, 2)
                lDay = _hdfDatePicker.Value.Substring(6, 2)
                lHour = _hdfDatePicker.Value.Substring(8, 2)
                lMinute = _hdfDatePicker.Value.Substring(10, 2)
                lSecond = _hdfDatePicker.Value.Substring(12, 2)
            End If
            ' DATE ignores the time parts, and TIME uses today's date with seconds defaulting to
            ' 0. DATETIME and DATEPICKER use all six parts.
            Select Case _mode
                Case EMode.DATE
                    lReturn = New Date(lYear, lMonth, lDay)
                Case EMode.DATEPICKER
                    lReturn = New Date(lYear, lMonth, lDay, lHour, lMinute, lSecond)
                Case EMode.DATETIME
                    lReturn = New Date(lYear, lMonth, lDay, lHour, lMinute, lSecond)
                Case EMode.TIME
                    lReturn = New Date(Date.Now.Year, Date.Now.Month, Date.Now.Day, lHour, lMinute, If(lSecond.HasValue, lSecond, 0))
            End Select
        Catch ex As Exception
            lReturn = Nothing
            If iThrowException Then
                Throw ex
            End If
        End Try
        Return lReturn
    End Function
    ''' <summary>
    ''' A set _value makes the field non-empty; otherwise the raw input for the current mode
    ''' decides. DATETIME counts as empty when either box is blank, so a date without a time is
    ''' treated as empty, and mGetExceptions then skips parsing it.
    ''' </summary>
    Public Function mGetIsEmpty() As Boolean
        Dim lReturn As Boolean = True
        If _value.HasValue Then
            lReturn = False
        End If
        If lReturn Then
            Select Case _mode
                Case EMode.DATE
                    lReturn = String.IsNullOrEmpty(_txtDateTimeDate.Text)
                Case EMode.DATEPICKER
                    lReturn = String.IsNullOrEmpty(_hdfDatePicker.Value)
                Case EMode.DATETIME
                    lReturn = String.IsNullOrEmpty(_txtDateTimeDate.Text) OrElse _
                              String.IsNullOrEmpty(_txtDateTimeTime.Text)
                Case EMode.TIME
                    lReturn = String.IsNullOrEmpty(_txtDateTimeTime.Text)
            End Select
        End If
        Return lReturn
    End Function

#End Region

#End Region

End Class
End Namespace
