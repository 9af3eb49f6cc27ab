' Builds one clickable ribbon entry: a panel holding an icon panel and a text label, colored from
' HTML color strings. OnInit adds the two child controls. OnPreRender then applies the colors, the
' icon, the label text and, when a URL is set, a client-side redirect. When no URL is set,
' AddAttributesToRender writes a postback script instead, and the postback comes back through
' RaisePostBackEvent as the Click event. In both cases any show script from Loader.pInstance runs
' first on the client.
Imports System.ComponentModel
Imports BRIGHT_Framework.NWeb.NControls
Imports System.Web.UI
Imports BRIGHT_Framework.NWeb.NControls.NLoader

Namespace BRIGHT_Framework.NWeb.NControls.NNavigation.NRibbon.NModels
  Public Class Item
    Inherits System.Web.UI.WebControls.Panel
    Implements System.Web.UI.INamingContainer
    Implements System.Web.UI.IPostBackEventHandler

    Private _iconPath As String
    Private _titleCustom As String
    Private _url As String
    Private _serialno As Integer

    ''' <summary>
    ''' Values are HTML color strings parsed by ColorTranslator.FromHtml. The off color becomes the
    ''' initial BackColor, and both off and on are also emitted as bs-settings attributes.
    ''' </summary>
    Private _colorBackgroundOff As String = "#FFFFFF"
    Private _colorBackgroundOn As String = "#EEF2F7"
    Private _colorText As String = "#000000"

    Private _pnlIcon As New System.Web.UI.WebControls.Panel
    Private _lblText As New System.Web.UI.WebControls.Label

    Public Event Click(iSender As Object, iEventArgs As EventArgs)
    ''' <summary>
    ''' The argument string is ignored, so every postback aimed at this control raises Click with no
    ''' event data.
    ''' </summary>
    Public Sub RaisePostBackEvent(iArgs As String) Implements IPostBackEventHandler.RaisePostBackEvent
      RaiseEvent Click(Me, Nothing)
    End Sub
    Protected Overrides Sub OnInit(e As System.EventArgs)
      mInitMain()
      MyBase.OnInit(e)
    End Sub
    Protected Overrides Sub OnPreRender(e As System.EventArgs)
      mUpdateColor()
      mUpdateItem()
      MyBase.OnPreRender(e)
    End Sub
    Protected Overrides Sub AddAttributesToRender(writer As System.Web.UI.HtmlTextWriter)
      MyBase.AddAttributesToRender(writer)

      ' Only items without a URL post back. Items with a URL get their onclick from mUpdateItem
      ' instead, so exactly one of the two click paths is written.
      If _url Is Nothing Then
        ' With no Loader instance the prefix is empty, and the onclick holds only the postback
        ' reference.
        Dim onclick As String = If(Loader.pInstance IsNot Nothing, Loader.pInstance.mGetJavascriptShow, "")
        writer.AddAttribute(HtmlTextWriterAttribute.Onclick, onclick + Page.ClientScript.GetPostBackEventReference(Me, Nothing))
      End If

    End Sub
    Private Sub mInitMain()
      CssClass = "sNavigationRibbonGroupItem"
      HorizontalAlign = Web.UI.WebControls.HorizontalAlign.Center

      _pnlIcon.CssClass = "sNavigationRibbonGroupItemIcon"
      Me.Controls.Add(_pnlIcon)
      _lblText.CssClass = "sNavigationRibbonGroupItemLabel"
      Me.Controls.Add(_lblText)
    End Sub
    Private Sub mUpdateColor()
      BackColor = Drawing.ColorTranslator.FromHtml(_colorBackgroundOff)
      Attributes.Add("bs-settings-background-color-off", _colorBackgroundOff)
      Attributes.Add("bs-settings-background-color-on", _colorBackgroundOn)

      _lblText.ForeColor = Drawing.ColorTranslator.FromHtml(_colorText)
    End Sub
    Private Sub mUpdateItem()
      ' Paths starting with "~/" are resolved through the menu item's mResolvePath. Any other path
      ' just has every "~" removed, so "img/~a.png" becomes "img/a.png".
      If _iconPath IsNot Nothing Then _pnlIcon.Style.Add("background-image", "url('" & If(_iconPath.StartsWith("~/"), NMenu.NModels.Item.mResolvePath(_iconPath), _iconPath.Replace("~", "")) & "')")

      _lblText.Text = _titleCustom
      ' The tooltip mirrors the label, so both are empty when pTitleCustom is unset.
      ToolTip = _lblText.Text

      'URL
      If _url IsNot Nothing Then
        Dim onclick As String = If(Loader.pInstance IsNot Nothing, Loader.pInstance.mGetJavascriptShow, "")

        ' For example, _url "/home" with no Loader gives "javascript:  location.href='/home';".
        ' The URL is inserted as written, so a quote inside it ends the script string.
        Attributes.Add("onclick", "javascript: " + onclick + " location.href='" + _url + "';")
      End If
    End Sub

    ''' <summary>
    ''' Starts at Parent, so the item itself is never tested. The walk climbs until it finds a Group
    ''' or runs out of parents, and returns Nothing when no ancestor is a Group.
    ''' </summary>
    Private Function mGetGroup() As Group
      Dim control As System.Web.UI.Control = Parent
      While (control Is Nothing = False And TypeOf (control) Is Group = False)
        control = control.Parent
      End While

      Return control
    End Function

    Public ReadOnly Property pGroup() As Group
      Get
        Return mGetGroup()
      End Get
    End Property
    Public Property pIconPath() As String
      Get
        Return _iconPath
      End Get
      Set(ByVal iIconPath As String)
        _iconPath = iIconPath
      End Set
    End Property
    Public Property pTitleCustom() As String
      Get
        Return _titleCustom
      End Get
      Set(ByVal iTitleCustom As String)
        _titleCustom = iTitleCustom
      End Set
    End Property
    Public Property pUrl() As String
      Get
        Return _url
      End Get
      Set(ByVal iUrl As String)
        _url = iUrl
      End Set
    End Property
    Public Property pSerialno() As Integer
      Get
        Return _serialno
      End Get
      Set(ByVal iSerialno As Integer)
        _serialno = iSerialno
      End Set
    End Property
    Public Property pColorBackgroundRegular() As String
      Get
        Return _colorBackgroundOff
      End Get
      Set(ByVal iColorBackgroundRegular As String)
        _colorBackgroundOff = iColorBackgroundRegular
      End Set
    End Property
    Public Property pColorBackgroundFocus() As String
      Get
        Return _colorBackgroundOn
      End Get
      Set(ByVal iColorBackgroundFocus As String)
        _colorBackgroundOn = iColorBackgroundFocus
      End Set
    End Property
    Public Property pColorText() As String
      Get
        Return _colorText
      End Get
      Set(ByVal iColorText As String)
        _colorText = iColorText
      End Set
    End Property
  End Class
End Namespace
