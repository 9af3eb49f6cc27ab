' Renders a navigation menu as a panel whose client side is driven by a JSON settings attribute,
' and routes postbacks into its item tree. During Init it registers for postback, queues its CSS
' and script resources and adds a hidden field. During PreRender it serializes its style and the
' visible items into bs-settings-json. A postback argument goes to every top-level Item, and the
' items recurse to find the one whose UniqueID matches and raise its Click.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Text
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports BRIGHT_Framework.NWeb.NControls.NNavigation.NMenu.NModels
Imports BRIGHT_Framework.NWeb.NControls.NPage
Imports BRIGHT_Framework_Lib_Log
Imports BRIGHT_Framework_Lib_Log.NEnums

Namespace BRIGHT_Framework.NWeb.NControls.NNavigation.NMenu
  <PersistChildren(False)> _
  <ParseChildren(True, "pItems")> _
  Public Class Menu
    Inherits Panel
    Implements INamingContainer
    Implements IPostBackDataHandler
    Implements IPostBackEventHandler

#Region " Properties "
    ''' <summary>
    ''' Returns the hosting page typed as the framework's NPage.Page, which supplies the
    ''' client-script registry and the pre-render check used below.
    ''' </summary>
    Protected Friend ReadOnly Property pPage As NPage.Page
      Get
        Return Me.Page
      End Get
    End Property
    Public Property pStyle As NModels.Style
      Get
        Return _style
      End Get
      Set(value As NModels.Style)
        _style = value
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
#End Region

#Region " Constructors "
#End Region

#Region " Members "
    Private _style As NModels.Style = New NModels.Style
    Private _items As List(Of Item) = New List(Of Item)
    Private _hdfDefault As HiddenField = New HiddenField
#End Region

#Region " Event "
    Protected Overrides Sub OnInit(ByVal e As System.EventArgs)
      mInitMain()

      MyBase.OnInit(e)
    End Sub
    ''' <summary>
    ''' Attributes are refreshed only when the page's mIsPreRenderRequired check passes. Any
    ''' exception is logged and swallowed, which also skips the base PreRender.
    ''' </summary>
    Protected Overrides Sub OnPreRender(ByVal e As System.EventArgs)
      Try
        If pPage.mIsPreRenderRequired(Me) Then
          mUpdateAttributes()
          MyBase.OnPreRender(e)
        End If
      Catch ex As Exception
        Log.mWrite(EState.Error, ex)
      End Try
    End Sub
    ''' <summary>
    ''' An empty argument is ignored; otherwise every root item receives it, so a match anywhere in
    ''' the tree raises that item's Click.
    ''' </summary>
    Public Sub RaisePostBackEvent(iEventArgument As String) Implements IPostBackEventHandler.RaisePostBackEvent
      If Not String.IsNullOrEmpty(iEventArgument) Then
        For Each vItem In _items
          vItem.mClick(iEventArgument)
        Next
      End If
    End Sub
    ''' <summary>
    ''' The control is registered for postback in mInitMain, but returning False here means ASP.NET
    ''' never follows up with RaisePostDataChangedEvent.
    ''' </summary>
    Public Function LoadPostData(iPostDataKey As String, iPostCollection As Collections.Specialized.NameValueCollection) As Boolean Implements IPostBackDataHandler.LoadPostData
      Return False
    End Function
    Public Sub RaisePostDataChangedEvent() Implements IPostBackDataHandler.RaisePostDataChangedEvent
    End Sub

#End Region

#Region " Functions "
    ''' <summary>
    ''' Flattens the tree depth-first in pre-order and leaves out the menu itself: root A with
    ''' children B and C, then root D, gives A, B, C, D. Each root's pParent is set to this menu
    ''' along the way.
    ''' </summary>
    Protected Friend Function mGetAllItems() As IList(Of Item)
      Dim vResult = New List(Of Item)
      If _items IsNot Nothing AndAlso _items.Count > 0 Then
        For Each vItem In _items
          vItem.pParent = Me
          vResult.AddRange(vItem.mGetAllItems.ToArray)
        Next
      End If
      Return vResult
    End Function
#End Region

#Region " Subs and functions "
    Private Sub mInitMain()
      ' Registration makes ASP.NET call LoadPostData for this control on every postback.
      Page.RegisterRequiresPostBack(Me)

      pPage.pClientScript.mAddResource(Me, "BRIGHT_Framework.Menu.css", False)
      pPage.pClientScript.mAddResource(Me, "BRIGHT_Framework.Menu.js", False)
      pPage.pClientScript.mAddResource(Me, "BRIGHT_Framework.MenuItem.js", False)

      CssClass = "sNavigationMenu"

      ' The fixed ID under INamingContainer gives the hidden field a name scoped beneath this
      ' menu's UniqueID.
      _hdfDefault.ID = "Value"
      Controls.Add(_hdfDefault)
    End Sub
    Private Sub mUpdateAttributes()
      ' A bs-class already set from markup is kept; only a missing one gets the default.
      If Me.Attributes.Item("bs-class") Is Nothing Then Me.Attributes.Add("bs-class", "NavigationMenu")
      Attributes.Add("bs-settings-json", mGetJson)
    End Sub

    ''' <summary>
    ''' Produces one JSON object in which Settings holds the menu's UniqueID and Style, followed by
    ''' an Items array. Disposing the StringWriter at End Using leaves vResult readable afterwards.
    ''' </summary>
    Protected Friend Function mGetJson() As String
      Dim vResult = New StringBuilder()
      Using vReader = New System.IO.StringWriter(vResult)
        Dim vJson As New Newtonsoft.Json.JsonTextWriter(vReader)
        vJson.WriteStartObject()
        mGetJsonSettings(vJson)
        mGetJsonItems(vJson)
        vJson.WriteEndObject()
      End Using

      Return vResult.ToString
    End Function
    Private Sub mGetJsonSettings(iJson As Newtonsoft.Json.JsonTextWriter)
      iJson.WritePropertyName("Settings")
      iJson.WriteStartObject()
      iJson.WritePropertyName("Id") : iJson.WriteValue(UniqueID)
      'Style
      iJson.WritePropertyName("Style")
      _style.mGetJSON(iJson)
      iJson.WriteEndObject()
    End Sub
    Private Sub mGetJsonItems(iJson As Newtonsoft.Json.JsonTextWriter)
      iJson.WritePropertyName("Items") : iJson.WriteStartArray()
      ' pParent is reassigned on every root each time JSON is built; an invisible item writes
      ' nothing into the array.
      For Each vItem In _items
        vItem.pParent = Me
        vItem.mGetJSON(iJson)
      Next
      iJson.WriteEndArray()
    End Sub

#End Region

  End Class

End Namespace
