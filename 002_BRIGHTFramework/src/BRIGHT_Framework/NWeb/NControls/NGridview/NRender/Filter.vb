#Region " Imports "

Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports BRIGHT_Framework.NWeb
Imports BRIGHT_Framework.NWeb.NControls.NForm.NField

#End Region

Namespace BRIGHT_Framework.NWeb.NControls.NGridview.NRender

''' <summary>
''' Search box with an icon button for one grid. It renders only while pFilterEnabledYN is set.
''' </summary>
Public Class Filter

  Inherits System.Web.UI.WebControls.Table

#Region " Attributes - Public "

#End Region

#Region " Attributes - Protected "

#End Region

#Region " Attributes - Private "

  ' Objects
  Private _gridview As Gridview

  ' Objects - Table
  Private _ttrMain As New TableRow

  Private _ttdField As New TableCell
  Private _txtField As New NForm.NField.Textbox

  Private _ttdIcon As New TableCell
  Private _ibnIcon As New ImageButton

#End Region

#Region " Properties - Public "

#End Region

#Region " Properties - Public Regions "

  ''' <summary>
  ''' Returns the same textbox instance that mInitField places in the first cell.
  ''' </summary>
  Public ReadOnly Property pTextbox() As NForm.NField.Textbox
    Get
      Return _txtField
    End Get
  End Property
  Public ReadOnly Property pImageButton() As ImageButton
    Get
      Return _ibnIcon
    End Get
  End Property

#End Region

#Region " Properties - Protected Internal "

#End Region

#Region " Properties - Private "

#End Region

#Region " Constructors "

  ''' <summary>
  ''' Only stores the grid; the grid's ID must already be set before OnInit, because every child ID
  ''' is built from it then.
  ''' </summary>
  Public Sub New(iGridview As Gridview)

    _gridview = iGridview

  End Sub

#End Region

#Region " Event Handlers "

  ''' <summary>
  ''' mInitMain must run first: it sets Me.ID, which mInitField and mInitIcon append to. For a grid
  ''' with ID "gvUsers" the table becomes "gvUsers-filter", the textbox "gvUsers-filter-field" and
  ''' the button "gvUsers-filter-icon".
  ''' </summary>
  Protected Overrides Sub OnInit(e As EventArgs)

    ' Init
    Call mInitMain()
    Call mInitField()
    Call mInitIcon()

    ' On Init
    MyBase.OnInit(e)

  End Sub
  ''' <summary>
  ''' Visibility, attributes and icon are read from the grid here rather than in OnInit, so changes
  ''' made to the grid after Init still reach the rendered output.
  ''' </summary>
  Protected Overrides Sub OnPreRender(e As EventArgs)

    ' Update
    Me.Visible = _gridview.pFilterEnabledYN

    ' Update
    Call mUpdateAttributes()
    Call mUpdateIcon()

    ' On Pre Render
    MyBase.OnPreRender(e)

  End Sub

#End Region

#Region " Methods - Private "

  Private Sub mInitMain()

    ' Set Attributes
    Me.ID = _gridview.ID & "-filter"
    Me.CssClass = "printHide"

    ' Add Tables
    MyBase.Rows.Add(_ttrMain)

    ' Add Cells
    _ttdField.Width = 1
    _ttrMain.Cells.Add(_ttdField)
    _ttdIcon.Width = 1
    _ttrMain.Cells.Add(_ttdIcon)

  End Sub
  Private Sub mInitField()

    ' Add Children - Main
    _txtField.ID = Me.ID & "-field"
    _txtField.Width = 200
    _txtField.pTabStopYN = False
    _ttdField.Controls.Add(_txtField)

  End Sub
  Private Sub mInitIcon()

    ' Init
    _ibnIcon.ID = Me.ID & "-icon"

    ' Add
    _ttdIcon.Controls.Add(_ibnIcon)

  End Sub

  ''' <summary>
  ''' Both controls get the grid's ClientID plus a role name, so the rendered markup ties the field
  ''' and the image to that grid. ClientID is read at PreRender, after the controls sit in the page
  ''' hierarchy.
  ''' </summary>
  Private Sub mUpdateAttributes()

    ' Init
    _txtField.Attributes.Add("bs-master", _gridview.ClientID)
    _txtField.Attributes.Add("bs-id", "filter-field")
    _ibnIcon.Attributes.Add("bs-master", _gridview.ClientID)
    _ibnIcon.Attributes.Add("bs-id", "filter-image")

  End Sub
  ''' <summary>
  ''' The image URL comes from the grid on every PreRender.
  ''' </summary>
  Private Sub mUpdateIcon()

    ' Set
    _ibnIcon.ImageUrl = _gridview.pIconMagnifying

  End Sub

#End Region

End Class

End Namespace
