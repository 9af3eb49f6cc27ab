' Renders one ribbon group as a panel holding a header, with a title and an expand indicator,
' followed by a panel of its items. The controls are built in Init, so an item must already be in
' pItems before Init runs to be added and wired. Each item's Click is forwarded through the
' group's own Click event. At PreRender the group hides itself when no item is visible; otherwise
' it writes the expanded flag, its colours, the header text and a width derived from how many
' items it shows.
Imports System.ComponentModel
Imports System.Web.UI
Imports System.Web.UI.WebControls

Namespace BRIGHT_Framework.NWeb.NControls.NNavigation.NRibbon.NModels
  <ParseChildren(True, "pItems")>
  <PersistChildren(True)>
  Public Class Group
    Inherits Panel
    Implements INamingContainer

  #Region " Designer "
    Protected Overrides Sub OnInit(ByVal e As EventArgs)
      mInitMain()
      mInitHeader()
      mInitItems()

      MyBase.OnInit(e)
    End Sub
    Protected Overrides Sub OnPreRender(ByVal e As EventArgs)
      ' A group that is already hidden, or has no visible items, stays hidden and skips every
      ' rendering update, including the base PreRender.
      If Not Visible OrElse mCountVisible() = 0 Then Visible = False
      If Visible Then
        mUpdateMain()
        mUpdateColor()
        mUpdateHeader()
        mUpdateItems()
        MyBase.OnPreRender(e)
      End If
    End Sub
  #End Region

  #Region " Properties "

    Public Property pTitleCustom As String
      Get
        Return _titleCustom
      End Get
      Set(value As String)
        _titleCustom = value
      End Set
    End Property
    <NotifyParentProperty(True)>
    <PersistenceMode(PersistenceMode.InnerProperty)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
    Public Property pItems As List(Of Item)
      Get
        Return _items
      End Get
      Set(value As List(Of Item))
        _items = value
      End Set
    End Property
    ''' <summary>
    ''' Drives both the client's default-expanded attribute and the server-side width; a collapsed
    ''' group counts as one item wide.
    ''' </summary>
    Public Property pExpandedYN As Boolean
      Get
        Return _expandedYN
      End Get
      Set(value As Boolean)
        _expandedYN = value
      End Set
    End Property
    Public Property pColorBackgroundRegular() As String
      Get
        Return _colorBackgroundRegular
      End Get
      Set(value As String)
        _colorBackgroundRegular = value
      End Set
    End Property
    Public Property pColorBorder() As String
      Get
        Return _colorBorder
      End Get
      Set(value As String)
        _colorBorder = value
      End Set
    End Property
    Public Property pColorText() As String
      Get
        Return _colorText
      End Get
      Set(value As String)
        _colorText = value
      End Set
    End Property
  #End Region

  #Region " Constructors "
  #End Region

  #Region " Members "
    Private _titleCustom As String
    Private _items As List(Of Item) = New List(Of Item)
    Private _expandedYN As Boolean
    ''' <summary>
    ''' Default colours in HTML notation. They are parsed with ColorTranslator.FromHtml at
    ''' PreRender, so any value assigned must be in a form that method accepts.
    ''' </summary>
    Private _colorBackgroundRegular As String = "#005288"
    Private _colorBorder As String = "#AFC2DA"
    Private _colorText As String = "#FFFFFF"
    Private _pnlHeader As New Panel
    Private _lblHeaderTitle As New Label
    Private _lblHeaderNavigation As New Label
    Private _pnlItems As New Panel
  #End Region

  #Region " Events "
    Public Delegate Sub ClickEventHandler(ByVal iSender As Object, ByVal iEventArgs As EventArgs)
    Public Event Click As ClickEventHandler
    ''' <summary>
    ''' Forwards the original sender, so subscribers receive the clicked item rather than the group.
    ''' </summary>
    Protected Sub hOnClick(ByVal iSender As Object, ByVal iEventArgs As EventArgs)
      RaiseEvent Click(iSender, iEventArgs)
    End Sub
  #End Region

  #Region " Functions "
  #End Region

  #Region " Subs and functions "
    Private Sub mInitMain()
      Me.CssClass = "sNavigationRibbonGroup"
    End Sub
    Private Sub mInitHeader()
      _pnlHeader.CssClass = "sNavigationRibbonGroupHeader" : Me.Controls.Add(_pnlHeader)
      _lblHeaderTitle.CssClass = "sNavigationRibbonGroupHeaderTitle" : _pnlHeader.Controls.Add(_lblHeaderTitle)
      _lblHeaderNavigation.CssClass = "sNavigationRibbonGroupHeaderExpand" : _pnlHeader.Controls.Add(_lblHeaderNavigation)
    End Sub
    Private Sub mInitItems()
      ' The items panel is added after the header, so the header renders first.
      _pnlItems.CssClass = "" : Me.Controls.Add(_pnlItems)
      For Each vItem In _items
        AddHandler vItem.Click, AddressOf hOnClick
        _pnlItems.Controls.Add(vItem)
      Next
    End Sub
    Private Sub mUpdateMain()
      Attributes.Add("bs-settings-default-expanded", If(_expandedYN, "true", "false"))
    End Sub
    Private Sub mUpdateColor()
      MyBase.BackColor = Drawing.ColorTranslator.FromHtml(_colorBackgroundRegular)
      MyBase.BackColor = Drawing.ColorTranslator.FromHtml(_colorBackgroundRegular)
      MyBase.BackColor = Drawing.ColorTranslator.FromHtml(_colorBackgroundRegular)
      MyBase.BorderColor = Drawing.ColorTranslator.FromHtml(_colorBorder)
      MyBase.ForeColor = Drawing.ColorTranslator.FromHtml(_colorText)
    End Sub
    Private Sub mUpdateHeader()
      _lblHeaderTitle.Text = _titleCustom : _lblHeaderTitle.ToolTip = _lblHeaderTitle.Text
      ' The indicator is a non-breaking space when there are zero or one items, counted over all
      ' items including hidden ones; otherwise it shows one entity when expanded and another when
      ' collapsed.
      _lblHeaderNavigation.Text = If(_items.Count <= 1, "&nbsp;", If(_expandedYN, "&#171;", "&#187;"))
    End Sub
    Private Sub mUpdateItems()
      ' Allows 80 pixels per counted item: a collapsed group with three visible items is 80 wide,
      ' and the same group expanded is 240 wide.
      MyBase.Width = mCountVisible() * 80
    End Sub
    ''' <summary>
    ''' Returns 0 when pItems is null or no item is visible, 1 when some item is visible and the
    ''' group is collapsed, and the visible count when the group is expanded.
    ''' </summary>
    Private Function mCountVisible() As Integer
      Dim vResult = 0
      If _items IsNot Nothing Then
        Dim vCount = (From vItem In _items Where vItem.Visible Select vItem).Count
        If vCount > 0 Then
          vResult = 1
          If _expandedYN Then vResult = vCount
        End If
      End If

      Return vResult
    End Function
  #End Region

  End Class

End Namespace
