' Renders a ribbon bar: a left navigation panel, a panel of Group controls and a right navigation
' panel, with a gradient background. During OnInit it registers its CSS and script resources
' through the framework page, then builds the child panels and wires each group's Click to its own
' Click event. During OnPreRender it writes bs-master and bs-id attributes that tie the sub-panels
' to the ribbon's ClientID, then applies the colors from pStyle. Groups come from inner markup
' through pGroups.
Imports BRIGHT_Framework.NWeb.NControls.NGeneral
Imports System.ComponentModel
Imports System.Web.UI
Imports System.Web.UI.WebControls

Namespace BRIGHT_Framework.NWeb.NControls.NNavigation.NRibbon
  ''' <summary>
  ''' Inner elements fill the pGroups list instead of becoming child controls directly. Groups only
  ''' enter the control tree when mInitMain copies them into _pnlGroups.
  ''' </summary>
  <ParseChildren(True, "pGroups")>
  <PersistChildren(True)>
  <ToolboxData("<{0}:Ribbon runat=""server""></{0}:Ribbon>")>
  Public Class Ribbon
    Inherits System.Web.UI.WebControls.Panel
    Implements System.Web.UI.INamingContainer

    'Control-specific
    Private _style As BRIGHT_Framework.NWeb.NControls.NNavigation.NRibbon.NModels.Style = New BRIGHT_Framework.NWeb.NControls.NNavigation.NRibbon.NModels.Style
    ''' <summary>
    ''' mInitMain walks this list once during OnInit. Groups added after that are neither rendered
    ''' nor wired to Click.
    ''' </summary>
    Private _groups As New Generic.List(Of BRIGHT_Framework.NWeb.NControls.NNavigation.NRibbon.NModels.Group)

    'Other controls
    Private _pnlNavigationLeft As New WebControls.Panel
    Private _pnlGroups As New WebControls.Panel
    Private _pnlNavigationRight As New WebControls.Panel

    Public Event Click(iSender As Object, iEventArgs As EventArgs)

    ''' <summary>
    ''' Resources are registered through pPage, so the hosting page must be a BRIGHT_Framework NPage.Page.
    ''' </summary>
    Protected Overrides Sub OnInit(e As System.EventArgs)
      mInitResources()
      mInitMain()
      MyBase.OnInit(e)
    End Sub
    Protected Overrides Sub OnPreRender(e As System.EventArgs)
      mUpdateAttributes()
      mUpdateColor()
      MyBase.OnPreRender(e)
    End Sub

    'EventHandlers
    Protected Sub hOnClick(iSender As Object, iEventArgs As EventArgs)
      ' Passes the group's sender and arguments through unchanged, so handlers see which group
      ' fired.
      RaiseEvent Click(iSender, iEventArgs)
    End Sub

    'Method
    Public Sub mCollapse()
      ' Only clears pExpandedYN on each listed group; the groups decide what that flag changes.
      For Each group As BRIGHT_Framework.NWeb.NControls.NNavigation.NRibbon.NModels.Group In _groups
        group.pExpandedYN = False
      Next
    End Sub

    'Init
    Private Sub mInitResources()
      pPage.pClientScript.mAddResource(Me, "BRIGHT_Framework.Ribbon.css", False)
      pPage.pClientScript.mAddResource(Me, "BRIGHT_Framework.Ribbon.js", False)
      pPage.pClientScript.mAddResource(Me, "BRIGHT_Framework.RibbonGroup.js", False)
      pPage.pClientScript.mAddResource(Me, "BRIGHT_Framework.RibbonGroupItem.js", False)
    End Sub
    Private Sub mInitMain()
      MyBase.CssClass = "sNavigationRibbon"

      'Navigation Left
      _pnlNavigationLeft.CssClass = "sNavigationRibbonLeft"
      ' The arrow image URL comes from Image.mGetHtmlUrl for the embedded resource name.
      _pnlNavigationLeft.Style.Add("background-image", "url('" & NGeneral.Image.mGetHtmlUrl(Me.Page, "BRIGHT_Framework.NavigationLeft.png") & "');")
      MyBase.Controls.Add(_pnlNavigationLeft)

      'Groups
      _pnlGroups.CssClass = "sNavigationRibbonGroups"
      MyBase.Controls.Add(_pnlGroups)
      For Each group As BRIGHT_Framework.NWeb.NControls.NNavigation.NRibbon.NModels.Group In _groups
        ' Each group is wired here in Init, before the postback event stage, so a group's Click
        ' during a postback reaches this ribbon's Click.
        AddHandler group.Click, AddressOf hOnClick
        _pnlGroups.Controls.Add(group)
      Next

      'Navigation Right
      _pnlNavigationRight.CssClass = "sNavigationRibbonRight"
      _pnlNavigationRight.Style.Add("background-image", "url('" & NGeneral.Image.mGetHtmlUrl(Me.Page, "BRIGHT_Framework.NavigationRight.png") & "');")
      MyBase.Controls.Add(_pnlNavigationRight)
    End Sub
    Protected Sub mUpdateAttributes()
      ' An existing bs-class, for example one set in markup, is kept; only a missing one is filled
      ' in.
      If MyBase.Attributes("bs-class") Is Nothing Then MyBase.Attributes.Add("bs-class", "NavigationRibbon")

      ' Runs at PreRender, when the ribbon sits in the page tree, so ClientID carries its
      ' naming-container prefix.
      _pnlNavigationLeft.Attributes.Add("bs-master", MyBase.ClientID)
      _pnlNavigationLeft.Attributes.Add("bs-id", "navigation-left")

      _pnlGroups.Attributes.Add("bs-master", MyBase.ClientID)
      _pnlGroups.Attributes.Add("bs-id", "groups")

      _pnlNavigationRight.Attributes.Add("bs-master", MyBase.ClientID)
      _pnlNavigationRight.Attributes.Add("bs-id", "navigation-right")
    End Sub
    Private Sub mUpdateColor()
      ' One gradient only: Mono's CssStyleCollection can't read repeated "background"
      ' declarations back from the view state on a postback.
      MyBase.Style.Add("background", "linear-gradient(" + _style.pBackgroundColorFrom + ", " + _style.pBackgroundColorUntil + ")")
      ' The same gradient is repeated under -pie-background and as a legacy filter for other
      ' renderers.
      MyBase.Style.Add("-pie-background", "linear-gradient(" + _style.pBackgroundColorFrom + ", " + _style.pBackgroundColorUntil + ")")
      MyBase.Style.Add("filter", "progid:DXImageTransform.Microsoft.gradient( startColorstr='" + _style.pBackgroundColorFrom + "', endColorstr='" + _style.pBackgroundColorUntil + "',GradientType=0)")
      ' One border color is applied to the ribbon and to both navigation panels.
      MyBase.BorderColor = Drawing.ColorTranslator.FromHtml(_style.pBorderColor)
      _pnlNavigationLeft.BorderColor = Drawing.ColorTranslator.FromHtml(_style.pBorderColor)
      _pnlNavigationRight.BorderColor = Drawing.ColorTranslator.FromHtml(_style.pBorderColor)
      MyBase.ForeColor = Drawing.ColorTranslator.FromHtml(_style.pFontColor)
    End Sub


    'Control-specific
    Public Property pStyle() As BRIGHT_Framework.NWeb.NControls.NNavigation.NRibbon.NModels.Style
      Get
        Return _style
      End Get
      Set(ByVal Value As BRIGHT_Framework.NWeb.NControls.NNavigation.NRibbon.NModels.Style)
        _style = Value
      End Set
    End Property
    <NotifyParentProperty(True)>
    <Web.UI.PersistenceMode(Web.UI.PersistenceMode.InnerProperty)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
    Public Property pGroups() As Generic.List(Of BRIGHT_Framework.NWeb.NControls.NNavigation.NRibbon.NModels.Group)
      Get
        Return _groups
      End Get
      Set(value As Generic.List(Of BRIGHT_Framework.NWeb.NControls.NNavigation.NRibbon.NModels.Group))
        _groups = value
      End Set
    End Property
    Protected Friend ReadOnly Property pPage As BRIGHT_Framework.NWeb.NControls.NPage.Page
      Get
        Return Page
      End Get
    End Property
  End Class
End Namespace
