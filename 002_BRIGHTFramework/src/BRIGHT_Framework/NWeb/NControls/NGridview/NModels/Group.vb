' Web-form version of a grid grouping that adds an expand switch and CSS classes for the header,
' group and overlap parts to the base group model. mGetJSON writes the base group's properties
' first and then these into the same JSON object. mGetExpandableYN reports the same expand flag
' that is serialized. The remaining properties either store the new strings or forward to the base
' header, group and footer layout objects.
Imports System.Web.UI
Imports Newtonsoft.Json

Imports BRIGHT_Framework.NControls.NGridview.NEnums

Namespace BRIGHT_Framework.NWeb.NControls.NGridview.NModels
''' <summary>
''' In ASP.NET markup, ParseChildren(True) with PersistChildren(False) makes nested elements set
''' properties instead of being added as child controls.
''' </summary>
<ParseChildren(True)>
<PersistChildren(False)>
Public Class Group
  Inherits Global.BRIGHT_Framework.NControls.NGridview.NModels.Group
  Implements System.Web.UI.INamingContainer

  Private _expandEnabledYN As Boolean
  Private _headerCss As String
  Private _groupCss As String
  Private _overlapCss As String
  Private _overlapMouseOverCss As String

  '==========
  ' InitNew
  '==========
  Public Sub New()
  End Sub

  '=========
  ' Methods
  '=========
  Protected Friend Overrides Sub mGetJSON(iJson As JsonTextWriter, Optional iWithObject As Boolean = True)
    ' As with the column, passing False lets a caller that already opened the object append these
    ' properties to it.
    If iWithObject Then iJson.WriteStartObject()
    Call MyBase.mGetJSON(iJson, False)
    ' ExpandEnabledYN is always written, including as false, while the CSS strings are left out
    ' when they are Nothing or empty.
    iJson.WritePropertyName("ExpandEnabledYN")
    iJson.WriteValue(_expandEnabledYN)
    If Not String.IsNullOrEmpty(_headerCss) Then
      iJson.WritePropertyName("HeaderCss")
      iJson.WriteValue(_headerCss)
    End If
    If Not String.IsNullOrEmpty(_groupCss) Then
      iJson.WritePropertyName("GroupCss")
      iJson.WriteValue(_groupCss)
    End If
    If Not String.IsNullOrEmpty(_overlapCss) Then
      iJson.WritePropertyName("OverlapCss")
      iJson.WriteValue(_overlapCss)
    End If
    If Not String.IsNullOrEmpty(_overlapMouseOverCss) Then
      iJson.WritePropertyName("OverlapMouseOverCss")
      iJson.WriteValue(_overlapMouseOverCss)
    End If
    If iWithObject Then iJson.WriteEndObject()
  End Sub

  ''' <summary>
  ''' Because the override returns the serialized field, server-side expandability and the client
  ''' JSON cannot disagree. The flag defaults to False, so groups do not expand unless
  ''' pExpandEnabledYN is set.
  ''' </summary>
  Protected Friend Overrides Function mGetExpandableYN() As Boolean
    Return _expandEnabledYN
  End Function

  '============
  ' Properties
  '============
  Public Property pExpandEnabledYN As Boolean
    Get
      Return _expandEnabledYN
    End Get
    Set(value As Boolean)
      _expandEnabledYN = value
    End Set
  End Property

  ''' <summary>
  ''' Another name for the base pSummaryYN; both read and write the same value.
  ''' </summary>
  Public Property pShowSummaryYN As Boolean
    Get
      Return MyBase.pSummaryYN
    End Get
    Set(value As Boolean)
      MyBase.pSummaryYN = value
    End Set
  End Property

  Public Property pHeaderCss As String
    Get
      Return _headerCss
    End Get
    Set(value As String)
      _headerCss = value
    End Set
  End Property

  Public Property pHeaderBorderBottom As Boolean
    Get
      Return MyBase.pHeaderLayout.pBorderBottomYN
    End Get
    Set(value As Boolean)
      MyBase.pHeaderLayout.pBorderBottomYN = value
    End Set
  End Property

  Public Property pGroupCss As String
    Get
      Return _groupCss
    End Get
    Set(value As String)
      _groupCss = value
    End Set
  End Property

  Public Property pGroupFormat As String
    Get
      Return MyBase.pGroupLayout.pStringFormat
    End Get
    Set(value As String)
      MyBase.pGroupLayout.pStringFormat = value
    End Set
  End Property
  Public Property pGroupFontBoldYN As Boolean
    Get
      Return MyBase.pGroupLayout.pFontBoldYN
    End Get
    Set(value As Boolean)
      MyBase.pGroupLayout.pFontBoldYN = value
    End Set
  End Property
  Public Property pGroupBackgroundColor As EBackgroundColor
    Get
      Return MyBase.pGroupLayout.pBackgroundColor
    End Get
    Set(value As EBackgroundColor)
      MyBase.pGroupLayout.pBackgroundColor = value
    End Set
  End Property

  Public Property pFooterBorderBottom As Boolean
    Get
      Return MyBase.pFooterLayout.pBorderBottomYN
    End Get
    Set(value As Boolean)
      MyBase.pFooterLayout.pBorderBottomYN = value
    End Set
  End Property

  Public Property pOverlapCss As String
    Get
      Return _overlapCss
    End Get
    Set(value As String)
      _overlapCss = value
    End Set
  End Property
  Public Property pOverlapMouseOverCss As String
    Get
      Return _overlapMouseOverCss
    End Get
    Set(value As String)
      _overlapMouseOverCss = value
    End Set
  End Property
End Class
End Namespace
