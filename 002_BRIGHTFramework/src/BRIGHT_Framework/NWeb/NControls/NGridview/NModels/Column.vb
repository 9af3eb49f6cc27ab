' Web-form version of a grid column that adds CSS classes, icon paths, click scripts and tooltip
' settings on top of the base column model. mGetJSON writes the base column's properties first and
' then its own into the same JSON object, so the client receives one flat object per column. Many
' properties hold no state of their own and instead read or write the base header, summary and
' record layout objects. Setting any of the four icon-path properties also switches the base CSV
' and PDF visibility flags. mRaiseClick and mGetRecordTooltipValue are the server-side entry
' points for clicks and tooltips, and both log exceptions instead of passing them on.
Imports System.Web.UI.WebControls
Imports Newtonsoft.Json

Imports BRIGHT_Framework.NControls.NBase.NEnums
Imports BRIGHT_Framework.NControls.NGridview.NEnums
Imports BRIGHT_Framework_Lib_Log
Imports BRIGHT_Framework_Lib_Log.NEnums

Namespace BRIGHT_Framework.NWeb.NControls.NGridview.NModels
Public Class Column
  Inherits Global.BRIGHT_Framework.NControls.NGridview.NModels.Column
  Implements System.Web.UI.INamingContainer

  ''' <summary>
  ''' Kept only behind pVisibleTooltipYN; mGetJSON does not write it.
  ''' </summary>
  Private _visibleTooltipYN As Boolean
  Private _headerCss As String
  Private _headerIconPath As String
  Private _headerIconOnClick As String
  Private _headerTooltipTitleCustom As String
  Private _summaryCss As String
  Private _summaryIconPath As String
  ''' <summary>
  ''' The three custom icon delegates, the tooltip member and the tooltip function stay on the
  ''' server: none of them is written by mGetJSON.
  ''' </summary>
  Private _summaryIconPathCustom As DCustomSummaryIconPath
  Private _summaryIconOnClick As String
  Private _recordCss As String
  Private _recordMouseOverCss As String
  Private _recordOutsideTargetCss As String
  Private _recordOnClick As String
  Private _recordIconPath As String
  Private _recordIconPathCustom As DCustomRecordIconPath
  Private _recordIconOnClick As String
  Private _recordIconOnClickCustom As DCustomRecordIconOnClick
  Private _recordConfirmCustom As String
  Private _recordClickable As Boolean
  Private _recordWordWrapYN As Boolean
  Private _recordTooltipEnabledYN As Boolean
  Private _recordTooltipMember As String
  ''' <summary>
  ''' Typed with the base class's DRecordCustom delegate; mGetRecordTooltipValue calls it with this
  ''' column and the row object.
  ''' </summary>
  Private _recordTooltipCustomFunction As Global.BRIGHT_Framework.NControls.NGridview.NModels.Column.DRecordCustom
  Private _recordMaximumLines As Integer

  '==========
  ' InitNew
  '==========
  Public Sub New()
    ' Records start clickable, so mGetJSON writes "RecordClickable": true unless pRecordClickable
    ' is set to False.
    _recordClickable = True
    _recordTooltipEnabledYN = False
    ' -1 means no line limit; mGetJSON leaves RecordMaximumLines out for -1 and writes any other
    ' value, for example 3 gives "RecordMaximumLines": 3.
    _recordMaximumLines = -1
  End Sub

  '=========
  ' Methods
  '=========
  Protected Friend Overrides Sub mGetJSON(iJson As JsonTextWriter, Optional iWithObject As Boolean = True)
    ' When iWithObject is True this call opens and closes the JSON object itself. A caller that is
    ' building the object passes False so the properties are appended to it.
    If iWithObject Then iJson.WriteStartObject()
    ' The base is called with False so its properties are written into this same object, ahead of
    ' the web-specific ones.
    Call MyBase.mGetJSON(iJson, False)
    ' Each string is written only when it is neither Nothing nor empty, so the client must treat a
    ' missing key as "not set".
    If Not String.IsNullOrEmpty(_headerCss) Then
      iJson.WritePropertyName("HeaderCss")
      iJson.WriteValue(_headerCss)
    End If
    If Not String.IsNullOrEmpty(_headerIconPath) Then
      iJson.WritePropertyName("HeaderIconPath")
      iJson.WriteValue(_headerIconPath)
    End If
    If Not String.IsNullOrEmpty(_headerIconOnClick) Then
      iJson.WritePropertyName("HeaderIconOnClick")
      iJson.WriteValue(_headerIconOnClick)
    End If

    If Not String.IsNullOrEmpty(_summaryCss) Then
      iJson.WritePropertyName("SummaryCss")
      iJson.WriteValue(_summaryCss)
    End If
    If Not String.IsNullOrEmpty(_summaryIconPath) Then
      iJson.WritePropertyName("SummaryIconPath")
      iJson.WriteValue(_summaryIconPath)
    End If
    If Not String.IsNullOrEmpty(_summaryIconOnClick) Then
      iJson.WritePropertyName("SummaryIconOnClick")
      iJson.WriteValue(_summaryIconOnClick)
    End If

    If Not String.IsNullOrEmpty(_recordCss) Then
      iJson.WritePropertyName("RecordCss")
      iJson.WriteValue(_recordCss)
    End If
    If Not String.IsNullOrEmpty(_recordMouseOverCss) Then
      iJson.WritePropertyName("RecordMouseOverCss")
      iJson.WriteValue(_recordMouseOverCss)
    End If
    If Not String.IsNullOrEmpty(_recordOutsideTargetCss) Then
      iJson.WritePropertyName("RecordOutsideTargetCss")
      iJson.WriteValue(_recordOutsideTargetCss)
    End If
    If Not String.IsNullOrEmpty(_recordOnClick) Then
      iJson.WritePropertyName("RecordOnClick")
      iJson.WriteValue(_recordOnClick)
    End If
    If Not String.IsNullOrEmpty(_recordIconPath) Then
      iJson.WritePropertyName("RecordIconPath")
      iJson.WriteValue(_recordIconPath)
    End If
    If Not String.IsNullOrEmpty(_recordIconOnClick) Then
      iJson.WritePropertyName("RecordIconOnClick")
      iJson.WriteValue(_recordIconOnClick)
    End If
    If Not String.IsNullOrEmpty(_recordConfirmCustom) Then
      iJson.WritePropertyName("RecordConfirm")
      iJson.WriteValue(_recordConfirmCustom)
    End If
    ' Unlike the strings, these three booleans are always written, including when False.
    iJson.WritePropertyName("RecordClickable")
    iJson.WriteValue(_recordClickable)
    iJson.WritePropertyName("RecordWordWrapYN")
    iJson.WriteValue(_recordWordWrapYN)
    iJson.WritePropertyName("RecordTooltipEnabledYN")
    iJson.WriteValue(_recordTooltipEnabledYN)

    ' The header tooltip title is written under the key RecordTooltipTitle. The obsolete
    ' pRecordTooltipTitle property reads and writes this same field.
    If Not String.IsNullOrEmpty(_headerTooltipTitleCustom) Then
      iJson.WritePropertyName("RecordTooltipTitle")
      iJson.WriteValue(_headerTooltipTitleCustom)
    End If
    ' The -1 sentinel from the constructor suppresses the key; 0 or any other number is written as
    ' is.
    If _recordMaximumLines <> -1 Then
      iJson.WritePropertyName("RecordMaximumLines")
      iJson.WriteValue(_recordMaximumLines)
    End If
    If iWithObject Then iJson.WriteEndObject()
  End Sub

  '-----------------------------------------------------
  Protected Friend Sub mRaiseClick(iObject As Object)
    '-----------------------------------------------------
    Try
      ' Any exception thrown by a Click handler is logged as an error and swallowed, so the caller
      ' carries on as if the click succeeded.
      RaiseEvent Click(iObject)
    Catch ex As Exception
      Call Log.mWrite(EState.Error, ex)
    End Try
  End Sub

  '--------------------------------------------------------------
  Protected Friend Function mGetRecordTooltipValue(iObject As Object) As Object
    '--------------------------------------------------------------
    Dim vObject As Object = Nothing
    ' The custom function takes precedence over the member name, and the member is only used when
    ' no function is set. If neither is set, or the lookup throws (the exception is logged),
    ' Nothing is returned.
    Try
      If _recordTooltipCustomFunction IsNot Nothing Then
        vObject = _recordTooltipCustomFunction(Me, iObject)
      ElseIf Not _recordTooltipMember Is Nothing Then
        vObject = Me.mGetValue(iObject, _recordTooltipMember)
      End If
    Catch ex As Exception
      Call Log.mWrite(EState.Error, ex)
    End Try
    Return vObject
  End Function

  '==========
  ' Delegates
  '==========
  Public Shadows Delegate Function DCustomSummaryIconPath(iGroup As Group, iColumn As Column, iObject As Object) As String
  ''' <summary>
  ''' Shadows hides the base-class delegates of the same names, so assignments through this class
  ''' must use these web-layer signatures, which take this Column type.
  ''' </summary>
  Public Shadows Delegate Function DCustomRecordIconPath(iColumn As Column, iObject As Object) As String
  Public Shadows Delegate Function DCustomRecordIconOnClick(iObject As Object) As String

  '============
  ' Properties
  '============
  Public Property pVisibleTooltipYN As Boolean
    Get
      Return _visibleTooltipYN
    End Get
    Set(value As Boolean)
      _visibleTooltipYN = value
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
  Public Property pHeaderIconPath As String
    Get
      Return _headerIconPath
    End Get
    Set(value As String)
      _headerIconPath = value
    End Set
  End Property
  Public Property pHeaderIconOnClick As String
    Get
      Return _headerIconOnClick
    End Get
    Set(value As String)
      _headerIconOnClick = value
    End Set
  End Property
  Public Property pHeaderHorizontalAlign As HorizontalAlign
    Get
      ' The CType between the two enums converts by underlying numeric value, so each
      ' HorizontalAlign member maps to the EAlignHorizontal member with the same number.
      Return CType(MyBase.pHeaderLayout.pAlignHorizontal, HorizontalAlign)
    End Get
    Set(value As HorizontalAlign)
      MyBase.pHeaderLayout.pAlignHorizontal = CType(value, EAlignHorizontal)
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
  Public Property pHeaderBorderLeft As Boolean
    Get
      Return MyBase.pHeaderLayout.pBorderLeftYN
    End Get
    Set(value As Boolean)
      MyBase.pHeaderLayout.pBorderLeftYN = value
    End Set
  End Property
  Public Property pHeaderBackgroundColor As EBackgroundColor
    Get
      Return MyBase.pHeaderLayout.pBackgroundColor
    End Get
    Set(value As EBackgroundColor)
      MyBase.pHeaderLayout.pBackgroundColor = value
    End Set
  End Property

  Public Property pHeaderTooltipTitleCustom As String
    Get
      Return _headerTooltipTitleCustom
    End Get
    Set(value As String)
      _headerTooltipTitleCustom = value
    End Set
  End Property

  Public Property pSummaryCss As String
    Get
      Return _summaryCss
    End Get
    Set(value As String)
      _summaryCss = value
    End Set
  End Property
  Public Property pSummaryIconPath As String
    Get
      Return _summaryIconPath
    End Get
    Set(value As String)
      _summaryIconPath = value
      ' Any non-Nothing value, including an empty string, hides the column from CSV and PDF
      ' export, and Nothing shows it again. Because the four icon setters all overwrite the same
      ' two flags, the last one set wins. For example, setting pRecordIconPath to "x" and then
      ' pSummaryIconPath to Nothing leaves both exports visible.
      MyBase.pVisibleCsvYN = (value Is Nothing)
      MyBase.pVisiblePdfYN = (value Is Nothing)
    End Set
  End Property
  Public Shadows Property pSummaryIconPathCustom As DCustomSummaryIconPath
    Get
      Return _summaryIconPathCustom
    End Get
    Set(value As DCustomSummaryIconPath)
      _summaryIconPathCustom = value
      ' The same export rule applies to a delegate: assigning a function hides the column from CSV
      ' and PDF, and assigning Nothing restores it.
      MyBase.pVisibleCsvYN = (value Is Nothing)
      MyBase.pVisiblePdfYN = (value Is Nothing)
    End Set
  End Property
  Public Property pSummaryIconOnClick As String
    Get
      Return _summaryIconOnClick
    End Get
    Set(value As String)
      _summaryIconOnClick = value
    End Set
  End Property
  Public Property pSummaryHorizontalAlign As HorizontalAlign
    Get
      Return CType(MyBase.pSummaryLayout.pAlignHorizontal, HorizontalAlign)
    End Get
    Set(value As HorizontalAlign)
      MyBase.pSummaryLayout.pAlignHorizontal = CType(value, EAlignHorizontal)
    End Set
  End Property
  Public Property pSummaryFormat As String
    Get
      Return MyBase.pSummaryLayout.pStringFormat
    End Get
    Set(value As String)
      MyBase.pSummaryLayout.pStringFormat = value
    End Set
  End Property
  Public Property pSummaryFontSize As Integer
    Get
      Return MyBase.pSummaryLayout.pFontSize.Value
    End Get
    Set(value As Integer)
      MyBase.pSummaryLayout.pFontSize = value
    End Set
  End Property
  Public Property pSummaryBorderBottom As Boolean
    Get
      Return MyBase.pSummaryLayout.pBorderBottomYN
    End Get
    Set(value As Boolean)
      MyBase.pSummaryLayout.pBorderBottomYN = value
    End Set
  End Property
  Public Property pSummaryBorderLeft As Boolean
    Get
      Return MyBase.pSummaryLayout.pBorderLeftYN
    End Get
    Set(value As Boolean)
      MyBase.pSummaryLayout.pBorderLeftYN = value
    End Set
  End Property

  Public Property pRecordCss As String
    Get
      Return _recordCss
    End Get
    Set(value As String)
      _recordCss = value
    End Set
  End Property

  Public Property pRecordMouseOverCss As String
    Get
      Return _recordMouseOverCss
    End Get
    Set(value As String)
      _recordMouseOverCss = value
    End Set
  End Property
  Public Property pRecordOutsideTargetCss As String
    Get
      Return _recordOutsideTargetCss
    End Get
    Set(value As String)
      _recordOutsideTargetCss = value
    End Set
  End Property

  Public Property pRecordOnClick As String
    Get
      Return _recordOnClick
    End Get
    Set(value As String)
      _recordOnClick = value
    End Set
  End Property
  Public Property pRecordIconPath As String
    Get
      Return _recordIconPath
    End Get
    Set(value As String)
      _recordIconPath = value
      MyBase.pVisibleCsvYN = (value Is Nothing)
      MyBase.pVisiblePdfYN = (value Is Nothing)
    End Set
  End Property
  Public Shadows Property pRecordIconPathCustom As DCustomRecordIconPath
    Get
      Return _recordIconPathCustom
    End Get
    Set(value As DCustomRecordIconPath)
      _recordIconPathCustom = value
      MyBase.pVisibleCsvYN = (value Is Nothing)
      MyBase.pVisiblePdfYN = (value Is Nothing)
    End Set
  End Property
  Public Property pRecordIconOnClick As String
    Get
      Return _recordIconOnClick
    End Get
    Set(value As String)
      _recordIconOnClick = value
    End Set
  End Property
  Public Shadows Property pRecordIconOnClickCustom As DCustomRecordIconOnClick
    Get
      Return _recordIconOnClickCustom
    End Get
    Set(value As DCustomRecordIconOnClick)
      _recordIconOnClickCustom = value
    End Set
  End Property

  Public Property pRecordConfirmCustom As String
    Get
      Return _recordConfirmCustom
    End Get
    Set(value As String)
      _recordConfirmCustom = value
    End Set
  End Property

  ''' <summary>
  ''' The constructor sets this to True.
  ''' </summary>
  Public Property pRecordClickable As Boolean 'default
    Get
      Return _recordClickable
    End Get
    Set(value As Boolean)
      _recordClickable = value
    End Set
  End Property

  Public Property pRecordWordWrapYN As Boolean
    Get
      Return _recordWordWrapYN
    End Get
    Set(value As Boolean)
      _recordWordWrapYN = value
    End Set
  End Property

  Public Property pRecordTooltipEnabledYN As Boolean 'default
    Get
      Return _recordTooltipEnabledYN
    End Get
    Set(value As Boolean)
      _recordTooltipEnabledYN = value
    End Set
  End Property
  ''' <summary>
  ''' Kept for compatibility. It shadows the base member and forwards both ways to
  ''' pHeaderTooltipTitleCustom, so the two names share one value.
  ''' </summary>
  <Obsolete("Vervangen door pHeaderTooltipTitle en pHeaderTooltipTitleCustom")>
  Public Shadows Property pRecordTooltipTitle As String
    Get
      Return Me.pHeaderTooltipTitleCustom
    End Get
    Set(value As String)
      Me.pHeaderTooltipTitleCustom = value
    End Set
  End Property
  ''' <summary>
  ''' Used by mGetRecordTooltipValue only when pRecordTooltipCustomFunction is Nothing.
  ''' </summary>
  Public Shadows Property pRecordTooltipMember As String
    Get
      Return _recordTooltipMember
    End Get
    Set(value As String)
      _recordTooltipMember = value
    End Set
  End Property
  Public Shadows Property pRecordTooltipCustomFunction As Global.BRIGHT_Framework.NControls.NGridview.NModels.Column.DRecordCustom
    Get
      Return _recordTooltipCustomFunction
    End Get
    Set(value As Global.BRIGHT_Framework.NControls.NGridview.NModels.Column.DRecordCustom)
      _recordTooltipCustomFunction = value
    End Set
  End Property

  Public Property pRecordHorizontalAlign As HorizontalAlign
    Get
      Return CType(MyBase.pRecordLayout.pAlignHorizontal, HorizontalAlign)
    End Get
    Set(value As HorizontalAlign)
      MyBase.pRecordLayout.pAlignHorizontal = CType(value, EAlignHorizontal)
    End Set
  End Property
  Public Property pRecordBorderBottom As Boolean
    Get
      Return MyBase.pRecordLayout.pBorderBottomYN
    End Get
    Set(value As Boolean)
      MyBase.pRecordLayout.pBorderBottomYN = value
    End Set
  End Property
  Public Property pRecordBorderLeft As Boolean
    Get
      Return MyBase.pRecordLayout.pBorderLeftYN
    End Get
    Set(value As Boolean)
      MyBase.pRecordLayout.pBorderLeftYN = value
    End Set
  End Property
  Public Property pRecordFormat As String
    Get
      Return MyBase.pRecordLayout.pStringFormat
    End Get
    Set(value As String)
      MyBase.pRecordLayout.pStringFormat = value
    End Set
  End Property
  Public Property pRecordFontSize As Integer
    Get
      Return MyBase.pRecordLayout.pFontSize.Value
    End Get
    Set(value As Integer)
      MyBase.pRecordLayout.pFontSize = value
    End Set
  End Property
  Public Property pRecordBackgroundColor As EBackgroundColor
    Get
      Return MyBase.pRecordLayout.pBackgroundColor
    End Get
    Set(value As EBackgroundColor)
      MyBase.pRecordLayout.pBackgroundColor = value
    End Set
  End Property
  ''' <summary>
  ''' -1, set in the constructor, means no limit and keeps the value out of the JSON.
  ''' </summary>
  Public Property pRecordMaximumLines As Integer
    Get
      Return _recordMaximumLines
    End Get
    Set(value As Integer)
      _recordMaximumLines = value
    End Set
  End Property

  '=============
  ' Eventhandlers
  '=============
  Public Event Click(iIdentifier As Object)
End Class
End Namespace
