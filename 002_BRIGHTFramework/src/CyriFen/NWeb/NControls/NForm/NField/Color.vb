' Renders a colour input as a table row with a "#" sign, a six-character hex text box (or a
' read-only label when the field is disabled) and a result panel, plus a picker panel made of
' nested palette, darkness and example panels. OnInit registers the CSS and script resources and
' builds both control trees. LoadPostData copies the posted box text into the shared _value.
' OnPreRender tags the parts with bs-* attributes, writes _value back into the box and label, and
' sets the picker images. pValue exposes _value uppercase with a leading "#", while the stored
' form never keeps a "#".
Imports System.Text.RegularExpressions
Imports System.Web
Imports System.Web.UI.WebControls
Imports BRIGHT_Framework.NWeb.NControls.NGeneral

Namespace BRIGHT_Framework.NWeb.NControls.NForm.NField
    ''' <summary>
    ''' Owns _value, the hex digits without a "#" as set through pValue or, on postback, the raw box
    ''' text; the child controls below are built once per request in OnInit.
    ''' </summary>
    Public Class Color
        Inherits Field

#Region "Members"

        ' Value
        Private _value As String

        ' Html
        Private _tblContent As New Table
        Private _ttrContent As New TableRow
        Private _ttdSign As New TableCell
        Private _lblSign As New Label
        Private _ttdValue As New TableCell
        Private _txtValue As New System.Web.UI.WebControls.TextBox
        Private _lblValue As New Label
        Private _ttdResult As New TableCell
        Private _pnlResult As New Panel
        Private _pnlPicker As New Panel
        Private _pnlPickerPalleteBackground As New Panel
        Private _pnlPickerPalletePointer As New Panel
        Private _pnlPickerDarknessBackground As New Panel
        Private _pnlPickerDarknessPointer As New Panel
        Private _pnlPickerExample As New Panel

#End Region

#Region "Initialization"

        ''' <summary>
        ''' Builds the whole child tree before the base initialisation runs, so the text box and its
        ''' derived ID exist for the rest of the page lifecycle.
        ''' </summary>
        Protected Overrides Sub OnInit(e As System.EventArgs)
            ' Root
            Call mInitRoot()

            ' Color
            Call mInitColor()

            ' Picker
            Call mInitPicker()

            MyBase.OnInit(e)
        End Sub

#End Region

#Region "Events"

        ''' <summary>
        ''' Stores the box text through mLoadValue before deferring to the base, whose result
        ''' decides the return value.
        ''' </summary>
        Public Overrides Function LoadPostData(iPostDatKey As String, iPostCollection As Specialized.NameValueCollection) As Boolean
            ' Get value
            Call mLoadValue()

            ' Return
            Return MyBase.LoadPostData(iPostDatKey, iPostCollection)
        End Function

#End Region

#Region "Render"

        ''' <summary>
        ''' All rendering state is refreshed here, after postback and event handling, so the markup
        ''' reflects the final _value and enabled state of this request.
        ''' </summary>
        Protected Overrides Sub OnPreRender(e As System.EventArgs)
            ' Update attributes
            Call mUpdateAttributes()

            ' Update field
            Call mUpdateField()

            ' Update picker
            Call mUpdatePicker()

            MyBase.OnPreRender(e)
        End Sub

#End Region

#Region "Functions"

        ''' <summary>
        ''' Return exceptions
        ''' </summary>
        Public Overrides Function mGetExceptions() As IList(Of Exception)
            ' Base
            Dim rExceptions As IList(Of Exception) = MyBase.mGetExceptions()

            ' Value
            If _txtValue.Text.Length > 0 AndAlso Not Regex.IsMatch("#" & _txtValue.Text, "^#?(([a-fA-F0-9]){3}){1,2}$") Then
                ' The text gets a "#" in front and must then be 3 or 6 hex digits: "f80" becomes
                ' "#f80" and passes, "ff88" fails with four digits, and a typed "#ff8800" becomes
                ' "##ff8800" and fails; empty text is skipped entirely.
                rExceptions.Add(New Exception(ValteVio.Language.FORM_INVALID_COLOR_VALUE))
            End If

            ' Return
            Return rExceptions
        End Function

        ''' <summary>
        ''' Get focus control
        ''' </summary>
        Protected Overrides Function mGetFocusControl() As Web.UI.Control
            ' Return
            Return _txtValue
        End Function

#End Region

#Region "Privates - Initializations"

        ''' <summary>
        ''' Both resources are registered during OnInit for every instance of the field.
        ''' </summary>
        Private Sub mInitRoot()
            ' Add css resource
            Call pPage.pClientScript.mAddResource(Me, "BRIGHT_Framework.FieldColor.css", False)

            ' Add javascript resource
            Call pPage.pClientScript.mAddResource(Me, "BRIGHT_Framework.FieldColor.js", False)
        End Sub

        ''' <summary>
        ''' Lays out one full-width row: sign cell, value cell holding both the box and the label,
        ''' and the result cell.
        ''' </summary>
        Private Sub mInitColor()
            ' Table content
            _tblContent.CellPadding = 0
            _tblContent.CellSpacing = 0
            _tblContent.BorderWidth = 0
            _tblContent.Width = Unit.Percentage(100)
            Call Me.Controls.Add(_tblContent)

            ' Row content
            Call _tblContent.Rows.Add(_ttrContent)

            ' Cell sign 
            _ttdSign.CssClass = "sFieldColorSign"
            Call _ttrContent.Cells.Add(_ttdSign)

            ' Label sign
            _lblSign.Text = "#"
            Call _ttdSign.Controls.Add(_lblSign)

            ' Cell value
            _ttrContent.Width = Unit.Percentage(100)
            Call _ttrContent.Cells.Add(_ttdValue)

            ' Value
            _txtValue.ID = MyBase.ID & "-value"
            _txtValue.CssClass = "sControlDefault sFieldColorValue"
            ' Six characters is the longest value the validation accepts, so a typed "#" uses one
            ' of them.
            _txtValue.MaxLength = 6
            Call _ttdValue.Controls.Add(_txtValue)

            ' Label value
            Call _ttdValue.Controls.Add(_lblValue)

            ' Cell result
            _ttdResult.CssClass = "sFieldColorResult"
            Call _ttrContent.Cells.Add(_ttdResult)

            ' Panel result
            _pnlResult.CssClass = "sFieldColorResult"
            Call _ttdResult.Controls.Add(_pnlResult)
        End Sub

        ''' <summary>
        ''' The two pointer panels sit inside their background panels, while the darkness background
        ''' and example panel are siblings of the palette background under the picker.
        ''' </summary>
        Private Sub mInitPicker()
            ' Panel picker
            _pnlPicker.CssClass = "sFieldColorPicker"
            Call Me.Controls.Add(_pnlPicker)

            ' Panel picker pallete background
            _pnlPickerPalleteBackground.CssClass = "sFieldColorPickerPalleteBackground"
            Call _pnlPicker.Controls.Add(_pnlPickerPalleteBackground)

            ' Panel picker pallete pointer
            _pnlPickerPalletePointer.CssClass = "sFieldColorPickerPalletePointer"
            Call _pnlPickerPalleteBackground.Controls.Add(_pnlPickerPalletePointer)

            ' Panel picker darkness background
            _pnlPickerDarknessBackground.CssClass = "sFieldColorPickerDarknessBackground"
            Call _pnlPicker.Controls.Add(_pnlPickerDarknessBackground)

            ' Panel picker darkness pointer
            _pnlPickerDarknessPointer.CssClass = "sFieldColorPickerDarknessPointer"
            Call _pnlPickerDarknessBackground.Controls.Add(_pnlPickerDarknessPointer)

            ' Panel picker example
            _pnlPickerExample.CssClass = "sFieldColorPickerExample"
            Call _pnlPicker.Controls.Add(_pnlPickerExample)
        End Sub

#End Region

#Region "Privates - Loads"

        ''' <summary>
        ''' Only an enabled field on postback overwrites _value; otherwise the value set through
        ''' pValue or kept from earlier stays. The text is stored as typed, not uppercased or
        ''' stripped of "#".
        ''' </summary>
        Private Sub mLoadValue()
            ' If enabled and postback
            If (pIsEnabled AndAlso pIsPostback) Then
                ' Set value
                _value = _txtValue.Text
            End If
        End Sub

#End Region

#Region "Privates - Updates"

        ''' <summary>
        ''' Runs in pre-render, when ClientID is settled, so every part carries the owning field's
        ''' client ID in bs-master and its role name in bs-id.
        ''' </summary>
        Private Sub mUpdateAttributes()
            ' Attribute "bs-class"
            If (Me.Attributes.Item("bs-class") Is Nothing) Then
                ' A bs-class set by the caller is kept; the default is only applied when none
                ' exists.
                Call Me.Attributes.Add("bs-class", "FieldColor")
            End If

            ' Attribute bs-master
            Call _pnlPicker.Attributes.Add("bs-master", Me.ClientID)
            Call _pnlPickerPalleteBackground.Attributes.Add("bs-master", Me.ClientID)
            Call _pnlPickerPalletePointer.Attributes.Add("bs-master", Me.ClientID)
            Call _pnlPickerDarknessBackground.Attributes.Add("bs-master", Me.ClientID)
            Call _pnlPickerDarknessPointer.Attributes.Add("bs-master", Me.ClientID)
            Call _pnlPickerExample.Attributes.Add("bs-master", Me.ClientID)
            Call _txtValue.Attributes.Add("bs-master", Me.ClientID)
            Call _pnlResult.Attributes.Add("bs-master", Me.ClientID)

            ' Attribute bs-id
            Call _pnlPicker.Attributes.Add("bs-id", "picker")
            Call _pnlPickerPalleteBackground.Attributes.Add("bs-id", "picker-pallete-background")
            Call _pnlPickerPalletePointer.Attributes.Add("bs-id", "picker-pallete-pointer")
            Call _pnlPickerDarknessBackground.Attributes.Add("bs-id", "picker-darkness-background")
            Call _pnlPickerDarknessPointer.Attributes.Add("bs-id", "picker-darkness-pointer")
            Call _pnlPickerExample.Attributes.Add("bs-id", "result-example")
            Call _txtValue.Attributes.Add("bs-id", "result-field")
            Call _pnlResult.Attributes.Add("bs-id", "result-panel")
        End Sub

        ''' <summary>
        ''' The box and label both take _value, so a disabled field shows the same text it would
        ''' have edited; exactly one of the two is visible.
        ''' </summary>
        Private Sub mUpdateField()
            ' Value
            _txtValue.Text = _value
            _lblValue.Text = _value

            ' Visible
            _txtValue.Visible = MyBase.pIsEnabled
            _lblValue.Visible = Not MyBase.pIsEnabled
        End Sub

        ''' <summary>
        ''' The image URLs come from NGeneral.Image.mGetHtmlUrl for the page and resource name,
        ''' refreshed on each pre-render.
        ''' </summary>
        Private Sub mUpdatePicker()
            ' Picker background images
            _pnlPickerPalleteBackground.BackImageUrl = NGeneral.Image.mGetHtmlUrl(Page, "BRIGHT_Framework.ColorPallete.png")
            _pnlPickerPalletePointer.BackImageUrl = NGeneral.Image.mGetHtmlUrl(Page, "BRIGHT_Framework.ColorCross.png")
            _pnlPickerDarknessPointer.BackImageUrl = NGeneral.Image.mGetHtmlUrl(Page, "BRIGHT_Framework.ColorLine.png")
        End Sub

#End Region

#Region "Properties"

        ''' <summary>
        ''' Get or set value.
        ''' </summary>
        Public Property pValue As String
            Get
                ' Return
                Return If(_value IsNot Nothing, "#" & _value.ToUpper.Replace("#", ""), Nothing)
            End Get
            Set(value As String)
                ' Set
                _value = If(value IsNot Nothing, value.ToUpper.Replace("#", ""), Nothing)
            End Set
        End Property

        ''' <summary>
        ''' Nothing and "" count as empty. An enabled field posted back with a blank box stores "",
        ''' so it is empty here; mGetExceptions raises no error for it.
        ''' </summary>
        Public Overrides ReadOnly Property pIsEmpty As Boolean
            Get
                ' Return
                Return String.IsNullOrEmpty(_value)
            End Get
        End Property

#End Region

    End Class
End Namespace
