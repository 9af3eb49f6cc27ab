' Defines the menu's item tree and its colour style, both of which serialize themselves into the
' JSON the Menu control emits. An Item is a control that can nest further Items. It decides its
' own visibility from its enabled flag, URL, postback flag and children, and it raises Click when
' a postback argument equals its UniqueID. Serialization, click dispatch and flattening all walk
' the tree recursively and set each child's pParent on the way. Style writes only the colours that
' are set, and pairs each background colour with a derived variant.
Imports System.ComponentModel
Imports BRIGHT_Framework.NWeb.NControls.NNavigation.NMenu
Imports System.Web.UI
Imports System.Web

Namespace BRIGHT_Framework.NWeb.NControls.NNavigation.NMenu.NModels
  <ParseChildren(True, "pItems")> _
  <PersistChildren(False)> _
  Public Class Item
    Inherits Control
    Implements INamingContainer

#Region " Properties "
    ''' <summary>
    ''' Not set from markup; the parent's mGetJSON or mGetAllItems assigns it, so it stays null
    ''' until one of those walks has reached this item.
    ''' </summary>
    Public Property pParent As Control
      Get
        Return _parent
      End Get
      Set(value As Control)
        _parent = value
      End Set
    End Property
    ''' <summary>
    ''' Emitted as the JSON Title only when non-empty.
    ''' </summary>
    Public Property pTitleCustom As String
      Get
        Return _titleCustom
      End Get
      Set(value As String)
        _titleCustom = value
      End Set
    End Property
    Public Property pIcon As String
      Get
        Return _icon
      End Get
      Set(value As String)
        _icon = value
      End Set
    End Property
    Public Property pUrl As String
      Get
        Return _url
      End Get
      Set(value As String)
        _url = value
      End Set
    End Property
    ''' <summary>
    ''' When true, the item is visible even without a URL, and the client receives Postback: true.
    ''' </summary>
    Public Property pPostback As Boolean
      Get
        Return _postback
      End Get
      Set(value As Boolean)
        _postback = value
      End Set
    End Property
    ''' <summary>
    ''' Defaults to true. When false, the item and its whole subtree are hidden, serialize nothing
    ''' and ignore clicks.
    ''' </summary>
    Public Property pEnabled As Boolean
      Get
        Return _enabled
      End Get
      Set(value As Boolean)
        _enabled = value
      End Set
    End Property
    ''' <summary>
    ''' Written to JSON only when true; it plays no part in visibility.
    ''' </summary>
    Public Property pActive As Boolean
      Get
        Return _active
      End Get
      Set(value As Boolean)
        _active = value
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
    Public Property pStyle As Style
      Get
        Return _style
      End Get
      Set(value As Style)
        _style = value
      End Set
    End Property
#End Region

#Region " Events "
    ''' <summary>
    ''' Click is raised only from mClick, on the item whose UniqueID equals the postback argument.
    ''' </summary>
    Public Delegate Sub ClickEventHandler(ByVal iSender As Object, ByVal iEventArgs As EventArgs)
    Public Event Click As ClickEventHandler
#End Region

#Region " Constructors "
#End Region

#Region " Members "
    Private _parent As Control
    Private _titleCustom As String
    Private _icon As String
    Private _url As String
    Private _postback As Boolean
    Private _enabled As Boolean = True
    Private _active As Boolean
    Private _items As List(Of Item) = New List(Of Item)
    Private _style As Style
    ''' <summary>
    ''' Caches the visibility result; it stays unset until mIsVisible first runs on an enabled item.
    ''' </summary>
    Private _visible As Nullable(Of Boolean)
#End Region

#Region " Event "
#End Region

#Region " Functions "
    ''' <summary>
    ''' Writes nothing at all for an invisible item, so a hidden child leaves no empty slot in its
    ''' parent's array. With iWithObject False, the properties go into an object the caller already
    ''' opened. Optional properties are omitted when empty or false, but Items is always written, as
    ''' an empty array for a leaf.
    ''' </summary>
    Protected Friend Sub mGetJSON(ByVal iJson As Newtonsoft.Json.JsonTextWriter, Optional iWithObject As Boolean = True)
      If mIsVisible() Then
        If iWithObject Then iJson.WriteStartObject()
        If Not String.IsNullOrEmpty(UniqueID) Then
          iJson.WritePropertyName("Id") : iJson.WriteValue(UniqueID)
        End If
        If Not String.IsNullOrEmpty(pTitleCustom) Then
          iJson.WritePropertyName("Title") : iJson.WriteValue(pTitleCustom)
        End If
        If Not String.IsNullOrEmpty(pIcon) Then
          ' A leading "~/" is resolved against the application root, so "~/img/a.png" becomes
          ' "/app/img/a.png" when the application runs under "/app".
          iJson.WritePropertyName("Icon") : iJson.WriteValue(mResolvePath(pIcon))
        End If
        If Not String.IsNullOrEmpty(pUrl) Then
          iJson.WritePropertyName("Url") : iJson.WriteValue(mResolvePath(pUrl))
        End If
        If pPostback Then
          iJson.WritePropertyName("Postback") : iJson.WriteValue(pPostback)
        End If
        If pActive Then
          iJson.WritePropertyName("Active") : iJson.WriteValue(pActive)
        End If
        'Style
        If pStyle IsNot Nothing Then
          iJson.WritePropertyName("Style")
          pStyle.mGetJSON(iJson)
        End If
        'Items
        iJson.WritePropertyName("Items") : iJson.WriteStartArray()
        For Each vItem In _items
          vItem.pParent = Me
          vItem.mGetJSON(iJson)
        Next
        iJson.WriteEndArray()
        If iWithObject Then iJson.WriteEndObject()
      End If
    End Sub

    ''' <summary>
    ''' An enabled item is visible if its cached value is true, it posts back, it has a URL, or any
    ''' child is visible; children are consulted only when none of the earlier checks holds.
    ''' Example: an enabled item with no URL and no postback, whose single child has a URL, returns
    ''' True and caches it. A cached True short-circuits later calls, while a cached False lets the
    ''' checks run again. A disabled item returns False and caches nothing.
    ''' </summary>
    Protected Friend Function mIsVisible() As Boolean
      Dim vIsVisible As Boolean = False
      If pEnabled Then
        If Not vIsVisible AndAlso _visible.HasValue Then vIsVisible = _visible.Value
        If Not vIsVisible AndAlso pPostback Then vIsVisible = True
        If Not vIsVisible AndAlso Not String.IsNullOrEmpty(pUrl) Then vIsVisible = True
        If Not vIsVisible AndAlso _items IsNot Nothing AndAlso _items.Count > 0 Then
          vIsVisible = (From vItem In _items Where vItem.mIsVisible Select vItem).Any
        End If

        If Not _visible.HasValue Then _visible = vIsVisible
      End If
      Return vIsVisible
    End Function

    ''' <summary>
    ''' Callers pass only non-empty strings. A path without a leading ~ is returned unchanged, and a
    ''' ~ not followed by / is simply dropped, so ~x.png becomes x.png.
    ''' </summary>
    Friend Shared Function mResolvePath(iPath As String) As String
      If Not iPath.StartsWith("~") Then Return iPath
      ' A null application virtual path falls back to /, and AppendTrailingSlash keeps exactly one
      ' slash at the join whether the root is / or /app.
      If iPath.StartsWith("~/") Then Return VirtualPathUtility.AppendTrailingSlash(If(HttpRuntime.AppDomainAppVirtualPath, "/")) & iPath.Substring(2)
      Return iPath.Substring(1)
    End Function

    Protected Friend Sub mClick(iEventArgument As String)
      ' A match raises Click and stops the search below this item; a disabled item and its
      ' children raise nothing.
      If Not pEnabled Then Return
      If iEventArgument = Me.UniqueID Then RaiseEvent Click(Me, New EventArgs)
      If iEventArgument <> Me.UniqueID AndAlso _items IsNot Nothing Then
        For Each vItem In _items
          vItem.mClick(iEventArgument)
        Next
      End If
    End Sub
    ''' <summary>
    ''' Returns this item followed by its descendants in depth-first pre-order, setting each child's
    ''' pParent as it goes; the Menu's own mGetAllItems concatenates these lists per root.
    ''' </summary>
    Protected Friend Function mGetAllItems() As IList(Of Item)
      Dim vResult = New List(Of Item)
      vResult.Add(Me)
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
#End Region

  End Class

  ''' <summary>
  ''' Holds colour settings as strings and writes each one to JSON only when it is set; the class
  ''' does no rendering itself.
  ''' </summary>
  Public Class Style
    Private _mainFontColor As String
    Private _mainBackgroundColorFrom As String
    Private _mainBackgroundColorUntil As String
    Private _mainBorderColor As String
    ''' <summary>
    ''' An Integer, so it always has a value, which is 0 when not set.
    ''' </summary>
    Private _mainBorderRadius As Integer
    Private _subFontColor As String
    Private _subBackgroundColor As String
    Private _subBorderColor As String

    Public Property pMainFontColor As String
      Get
        Return _mainFontColor
      End Get
      Set(value As String)
        _mainFontColor = value
      End Set
    End Property
    Public Property pMainBackgroundColorFrom As String
      Get
        Return _mainBackgroundColorFrom
      End Get
      Set(value As String)
        _mainBackgroundColorFrom = value
      End Set
    End Property
    Public Property pMainBackgroundColorUntil As String
      Get
        Return _mainBackgroundColorUntil
      End Get
      Set(value As String)
        _mainBackgroundColorUntil = value
      End Set
    End Property
    Public Property pMainBorderColor As String
      Get
        Return _mainBorderColor
      End Get
      Set(value As String)
        _mainBorderColor = value
      End Set
    End Property
    Public Property pMainBorderRadius As Integer
      Get
        Return _mainBorderRadius
      End Get
      Set(value As Integer)
        _mainBorderRadius = value
      End Set
    End Property
    Public Property pSubFontColor As String
      Get
        Return _subFontColor
      End Get
      Set(value As String)
        _subFontColor = value
      End Set
    End Property
    Public Property pSubBackgroundColor As String
      Get
        Return _subBackgroundColor
      End Get
      Set(value As String)
        _subBackgroundColor = value
      End Set
    End Property
    Public Property pSubBorderColor As String
      Get
        Return _subBorderColor
      End Get
      Set(value As String)
        _subBorderColor = value
      End Set
    End Property

    ''' <summary>
    ''' Uses the same convention as Item.mGetJSON: with iWithObject False, the properties are
    ''' appended to an object the caller already opened.
    ''' </summary>
    Protected Friend Sub mGetJSON(ByVal iJson As Newtonsoft.Json.JsonTextWriter, Optional iWithObject As Boolean = True)
      If iWithObject Then iJson.WriteStartObject()

      'MainFontColor
      If Not String.IsNullOrEmpty(_mainFontColor) Then
        iJson.WritePropertyName("MainFontColor") : iJson.WriteValue(_mainFontColor)
      End If
      'MainBackgroundColor
      If Not String.IsNullOrEmpty(_mainBackgroundColorFrom) Then
        ' Each background colour is sent twice: the configured value as the Off property and, as
        ' the On property, the value ColorConverter.mGetColor derives from it with the argument
        ' 10. The Until and Sub backgrounds follow the same pattern.
        iJson.WritePropertyName("MainBackgroundColorFromOff") : iJson.WriteValue(_mainBackgroundColorFrom)
        iJson.WritePropertyName("MainBackgroundColorFromOn") : iJson.WriteValue(BRIGHT_Framework.NWeb.NBasic.ColorConverter.mGetColor(_mainBackgroundColorFrom, 10))
      End If
      If Not String.IsNullOrEmpty(_mainBackgroundColorUntil) Then
        iJson.WritePropertyName("MainBackgroundColorUntilOff") : iJson.WriteValue(_mainBackgroundColorUntil)
        iJson.WritePropertyName("MainBackgroundColorUntilOn") : iJson.WriteValue(BRIGHT_Framework.NWeb.NBasic.ColorConverter.mGetColor(_mainBackgroundColorUntil, 10))
      End If
      'MainBorderColor
      If Not String.IsNullOrEmpty(_mainBorderColor) Then
        iJson.WritePropertyName("MainBorderColor") : iJson.WriteValue(_mainBorderColor)
      End If
      If Not String.IsNullOrEmpty(_mainBorderRadius) Then
        iJson.WritePropertyName("MainBorderRadius") : iJson.WriteValue(_mainBorderRadius)
      End If
      'SubFontColor
      If Not String.IsNullOrEmpty(_subFontColor) Then
        iJson.WritePropertyName("SubFontColor") : iJson.WriteValue(_subFontColor)
      End If
      'SubBackgroundColor
      If Not String.IsNullOrEmpty(_subBackgroundColor) Then
        iJson.WritePropertyName("SubBackgroundColorOff") : iJson.WriteValue(_subBackgroundColor)
        iJson.WritePropertyName("SubBackgroundColorOn") : iJson.WriteValue(BRIGHT_Framework.NWeb.NBasic.ColorConverter.mGetColor(_subBackgroundColor, 10))
      End If
      'SubBorderColor
      If Not String.IsNullOrEmpty(_subBorderColor) Then
        iJson.WritePropertyName("SubBorderColor") : iJson.WriteValue(_subBorderColor)
      End If

      If iWithObject Then iJson.WriteEndObject()
    End Sub
  End Class

End Namespace
