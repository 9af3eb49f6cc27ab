Imports System.Collections.Specialized
Imports System.ComponentModel
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls
Imports BRIGHT_Framework_Lib_Log

Imports BRIGHT_Framework.NWeb.NControls.NForm.NValidator
Namespace BRIGHT_Framework.NWeb.NControls.NForm.NField
    ''' <summary>
    ''' Boolean field drawn as an HtmlInputCheckBox plus an image and a label in a one-row table.
    ''' The value lives in _value: it is read from the posted checkbox and pushed back to the
    ''' checkbox and image at pre-render.
    ''' </summary>
    Public Class Checkbox
        Inherits Field

        Private _value As Boolean
        Private _descriptionCustom As String
        ''' <summary>
        ''' The description label is shown unless it is turned off.
        ''' </summary>
        Private _descriptionEnabled As Boolean = True

        ''' <summary>
        ''' A hidden button (class sDefaultHide) that mGetFocusControl returns as the focus target.
        ''' </summary>
        Private _hbnFocus As New HtmlInputButton()
        ' Css Main
        Private _tblMain As New Table()
        Private _ttrMain As New TableRow()
        ' Css State
        Private WithEvents _chbState As New HtmlInputCheckBox()
        Private _ttdState As New TableCell()
        Private _imgState As New Image()
        ' Css Description
        Private _ttdDescription As New TableCell
        Private _lblDescription As New Label()

#Region "Construction"
        Public Sub New()
            MyBase.New()

            ' The default description is the language's "yes" text until pDescriptionCustom
            ' replaces it.
            _descriptionCustom = ValteVio.Language.GENERAL_YES
        End Sub
#End Region

#Region "Core"
        ''' <summary>
        ''' Resources are registered first, then the focus button and table are added. The checkbox,
        ''' image and label go into the table cells.
        ''' </summary>
        Protected Overrides Sub OnInit(ByVal e As System.EventArgs)
            mInitRoot()
            mInitGeneral()
            mInitTable()
            mInitState()
            mInitDescription()
            MyBase.OnInit(e)
        End Sub

        ''' <summary>
        ''' The checkbox state is copied into _value before the base post-data handling runs.
        ''' </summary>
        Public Overrides Function LoadPostData(ByVal iPostDatKey As String, ByVal iPostCollection As NameValueCollection) As Boolean
            mLoadValue()
            Return MyBase.LoadPostData(iPostDatKey, iPostCollection)
        End Function

        Protected Overrides Sub OnPreRender(ByVal e As EventArgs)
            mUpdateState()
            mUpdateDescription()
            mUpdateAttributes()
            MyBase.OnPreRender(e)
        End Sub
#End Region

#Region "Focus"
        Protected Overrides Function mGetFocusControl() As Control
            Return _hbnFocus
        End Function
#End Region

#Region "Methods Init"
        Private Sub mInitRoot()
            MyBase.pPage.pClientScript.mAddResource(Me, "BRIGHT_Framework.FieldCheckbox.css", False)
            MyBase.pPage.pClientScript.mAddResource(Me, "BRIGHT_Framework.FieldCheckbox.js", False)

        End Sub

        Private Sub mInitGeneral()
            ' Child ids derive from this field's ID; for example, ID "chk" gives "chk-focus" and
            ' "chk-state".
            _hbnFocus.ID = MyBase.ID + "-focus"
            _hbnFocus.Attributes.Add("class", "sDefaultHide")
            Me.Controls.Add(_hbnFocus)
        End Sub

        Private Sub mInitTable()
            ' Css Main
            _tblMain.CellSpacing = 0
            _tblMain.CellPadding = 0
            _tblMain.BorderWidth = 0
            Me.Controls.Add(_tblMain)

            _tblMain.Rows.Add(_ttrMain)

            ' Css State
            _ttdState.HorizontalAlign = HorizontalAlign.Center
            _ttdState.VerticalAlign = VerticalAlign.Middle
            _ttdState.CssClass = "sFieldCheckboxState"
            _ttrMain.Cells.Add(_ttdState)

            ' Css Description
            _ttdDescription.HorizontalAlign = HorizontalAlign.Left
            _ttdDescription.VerticalAlign = VerticalAlign.Middle
            _ttdDescription.CssClass = "sFieldCheckboxDescription"
            _ttrMain.Cells.Add(_ttdDescription)
        End Sub

        Private Sub mInitState()
            _chbState.ID = MyBase.ID + "-state"
            _chbState.Attributes.Add("class", "sFieldCheckboxState")
            _ttdState.Controls.Add(_chbState)

            ' Both image URLs are set as attributes, so the rendered image element carries the on
            ' and off URLs, not just the current one.
            _imgState.Attributes.Add("imageOn", NGeneral.Image.mGetHtmlUrl(Page, "BRIGHT_Framework.ListMultipleOn.png"))
            _imgState.Attributes.Add("imageOff", NGeneral.Image.mGetHtmlUrl(Page, "BRIGHT_Framework.ListMultipleOff.png"))
            _ttdState.Controls.Add(_imgState)
        End Sub

        Private Sub mInitDescription()
            _lblDescription.CssClass = "sFieldCheckboxDescription"

            _ttdDescription.Controls.Add(_lblDescription)
        End Sub
#End Region

#Region "Methods Load"
        Private Sub mLoadValue()
            ' Only an enabled field on postback reads the checkbox. Otherwise _value keeps
            ' whatever pValue last set.
            If Me.pIsEnabled AndAlso Me.pIsPostback Then
                _value = _chbState.Checked
            End If
        End Sub
#End Region

#Region "Methods Pre-render"
        Private Sub mUpdateAttributes()
            If Me.Attributes("bs-class") Is Nothing Then Me.Attributes.Add("bs-class", "FieldCheckbox")
            ' Each bs-master and bs-id pair links a child element to this field's client id.
            _hbnFocus.Attributes.Add("bs-master", Me.ClientID)
            _hbnFocus.Attributes.Add("bs-id", "focus")

            _chbState.Attributes.Add("bs-master", Me.ClientID)
            _chbState.Attributes.Add("bs-id", "state-field")
            _imgState.Attributes.Add("bs-master", Me.ClientID)
            _imgState.Attributes.Add("bs-id", "state-image")
            _lblDescription.Attributes.Add("bs-master", Me.ClientID)
            _lblDescription.Attributes.Add("bs-id", "description")
        End Sub

        Private Sub mUpdateState()
            ' Select Case against True: a checked value picks the On image, and anything else
            ' picks Off.
            Dim aON As Boolean = True

            _chbState.Checked = _value
            Select Case _value
                Case aON
                    _imgState.ImageUrl = NGeneral.Image.mGetHtmlUrl(Page, "BRIGHT_Framework.ListMultipleOn.png")
                Case Else
                    _imgState.ImageUrl = NGeneral.Image.mGetHtmlUrl(Page, "BRIGHT_Framework.ListMultipleOff.png")
            End Select
        End Sub

        Private Sub mUpdateDescription()
            _lblDescription.Visible = _descriptionEnabled
            _lblDescription.Text = _descriptionCustom
        End Sub
#End Region

#Region "Properties"
        Public Property pValue() As Boolean?
            Set(ByVal iValue As Boolean?)
                ' Nothing is stored as False, so the getter always returns a value.
                _value = If(iValue.HasValue, iValue.Value, False)
            End Set
            Get
                Return _value
            End Get
        End Property

        Public Property pDescriptionCustom As String
            Set(ByVal iValue As String)
                _descriptionCustom = iValue
            End Set
            Get
                Return _descriptionCustom
            End Get
        End Property

        Public Property pDescriptionEnabled() As Boolean
            Set(ByVal iVaule As Boolean)
                _descriptionEnabled = iVaule
            End Set
            Get
                Return _descriptionEnabled
            End Get
        End Property

        ''' <summary>
        ''' An unchecked box still counts as a value, so this field never reports itself empty.
        ''' </summary>
        Public Overrides ReadOnly Property pIsEmpty() As Boolean
            Get
                Return False
            End Get
        End Property
#End Region
    End Class
End Namespace
