' Takes a snapshot of one render cell for the grid's client-side table. The constructor copies the
' render cell's state into plain serializable fields through a fixed sequence of init steps, and
' mGetJSON later writes those fields as one JSON object. Rendered controls become HTML strings,
' and layouts and colours become guid ids. Click behaviour becomes a postback flag, a redirect URL
' or a custom icon handler. The owning NTable.Row and the render cell are non-serialized
' references used while the fields are filled. Most properties are written only when they differ
' from their default, so a missing property on the client means that default.
Imports Newtonsoft.Json
Imports System.Web.UI

Namespace BRIGHT_Framework.NWeb.NControls.NGridview.NRender.NTable
<Serializable()>
Public Class Cell
    Inherits NSerializer.Serializable
    'NON-SERIALIZABLE
    <NonSerialized()>
    Private _row As Row
    <NonSerialized()>
    Private _cell As BRIGHT_Framework.NControls.NGridview.NRender.Cell
    'SERIALIZABLE
    ':: HEADER
    Private _headerSorted As Boolean
    ''' <summary>
    ''' Copied from the gridview for every sortable header cell, not only the sorted one; on other
    ''' cells it keeps the enum's default value.
    ''' </summary>
    Private _headerDirection As BRIGHT_Framework.NControls.NGridview.NEnums.EOrderByDirection
    ':: GROUP
    Private _groupId As String
    ''' <summary>
    ''' Nullable so mGetJSON can omit it when unset; mInitGroup only ever sets it to True.
    ''' </summary>
    Private _groupColExp As Boolean?
    Private _groupIdentitation As Boolean?
    ':: COL-GROUP
    Private _columnId As String
    ':: LAYOUT
    Private _layoutDefaultId As String
    ''' <summary>
    ''' Filled only for group rows whose group has a layout, whatever the cell's own layout is.
    ''' </summary>
    Private _layoutBackgroundId As String
    Private _colorsId As String
    Private _fontColor As String
    Private _fontBold As Boolean?
    Private _cssClass As String
    ':: TABLE
    Private _tableColspan As Integer
    ':: EVENT
    Private _eventPostback As Boolean
    ''' <summary>
    ''' Select URL with every [member] placeholder substituted; stays empty unless mIsClickRedirect
    ''' accepts the cell.
    ''' </summary>
    Private _eventRedirect As String
    Private _eventIconCustom As String
    ':: CONTENT
    Private _contentValue As String
    ''' <summary>
    ''' Header, group or record icon path; a leading ~ is resolved only for record icons.
    ''' </summary>
    Private _contentIcon As String
    ':: TOOLTIP
    Private _tooltipValue As String
    ':: VISIBILITY
    Private _visible As Boolean


#Region "INIT"
    ''' <summary>
    ''' The parameterless path sets only visibility, so _tableColspan stays 0 and mGetJSON would
    ''' write TableColspan 0; the init steps run only through the other constructor.
    ''' </summary>
    Public Sub New()
        _visible = True
    End Sub
    ''' <summary>
    ''' Each init step fills its own group of fields from _cell. mInitTable may set _visible to
    ''' False, which suppresses the whole cell in mGetJSON.
    ''' </summary>
    Protected Friend Sub New(ByVal iRow As Row, ByVal iCell As BRIGHT_Framework.NControls.NGridview.NRender.Cell)
        Me.New()
        _row = iRow
        _cell = iCell
        'INIT
        mInitMain()
        mInitHeader()
        mInitGroup()
        mInitContent()
        mInitTooltip()
        mInitTable()
        mInitLayout()
        mInitEvent()
    End Sub
#End Region

#Region "INIT-CORE"
    ''' <summary>
    ''' Writes nothing at all, not even the braces, when the cell is hidden, so a hidden cell drops
    ''' out of the row's Cells array. With iWithObject False the properties go into an object the
    ''' caller has already opened and will close.
    ''' </summary>
    Protected Friend Sub mGetJSON(ByVal iJson As JsonTextWriter, Optional iWithObject As Boolean = True)
        If (_visible) Then
            If (iWithObject) Then
                iJson.WriteStartObject()
            End If

            'HEADER
            If (_headerSorted) Then
                iJson.WritePropertyName("HeaderSorted") : iJson.WriteValue(_headerSorted)
            End If
            ' Unlike every other property, HeaderDirection is written for each visible cell,
            ' header or not.
            iJson.WritePropertyName("HeaderDirection") : iJson.WriteValue(_headerDirection.ToString())

            'CONTROL GROUP & GROUP
            If (Not String.IsNullOrEmpty(_groupId)) Then
                iJson.WritePropertyName("GroupId") : iJson.WriteValue(_groupId)
            End If
            If (_groupColExp.HasValue) Then
                iJson.WritePropertyName("GroupColExp") : iJson.WriteValue(_groupColExp.Value)
            End If
            If (_groupIdentitation.HasValue) Then
                iJson.WritePropertyName("GroupIdentitation") : iJson.WriteValue(_groupIdentitation.Value)
            End If

            'COLUMN
            If (Not String.IsNullOrEmpty(_columnId)) Then
                iJson.WritePropertyName("ColumnId") : iJson.WriteValue(_columnId)
            End If

            'LAYOUT
            If (Not String.IsNullOrEmpty(_layoutDefaultId)) Then
                iJson.WritePropertyName("LayoutDefaultId") : iJson.WriteValue(_layoutDefaultId)
            End If
            If (Not String.IsNullOrEmpty(_layoutBackgroundId)) Then
                iJson.WritePropertyName("LayoutBackgroundId") : iJson.WriteValue(_layoutBackgroundId)
            End If
            If (Not String.IsNullOrEmpty(_colorsId)) Then
                iJson.WritePropertyName("ColorsId") : iJson.WriteValue(_colorsId)
            End If
            If (Not String.IsNullOrEmpty(_fontColor)) Then
                iJson.WritePropertyName("FontColor") : iJson.WriteValue(_fontColor)
            End If
            If (_fontBold.HasValue) Then
                iJson.WritePropertyName("FontBold") : iJson.WriteValue(_fontBold.Value)
            End If
            If (Not String.IsNullOrEmpty(_cssClass)) Then
                iJson.WritePropertyName("CssClass") : iJson.WriteValue(_cssClass)
            End If

            'TABLE
            If (_tableColspan <> 1) Then
                ' A span of 1 is the implicit default and is omitted; a span reduced to 4 by
                ' mInitTable is written as TableColspan 4.
                iJson.WritePropertyName("TableColspan") : iJson.WriteValue(_tableColspan)
            End If

            'EVENT
            If (_eventPostback) Then
                iJson.WritePropertyName("EventPostback") : iJson.WriteValue(_eventPostback)
            End If
            If (Not String.IsNullOrEmpty(_eventRedirect)) Then
                iJson.WritePropertyName("EventRedirect") : iJson.WriteValue(_eventRedirect)
            End If
            If (Not String.IsNullOrEmpty(_eventIconCustom)) Then
                iJson.WritePropertyName("EventIconCustom") : iJson.WriteValue(_eventIconCustom)
            End If

            'CONTENT
            If (Not String.IsNullOrEmpty(_contentValue)) Then
                iJson.WritePropertyName("ContentValue") : iJson.WriteValue(_contentValue)
            End If
            If (Not String.IsNullOrEmpty(_contentIcon)) Then
                iJson.WritePropertyName("ContentIcon") : iJson.WriteValue(_contentIcon)
            End If


            'TOOLTIP
            If (Not String.IsNullOrEmpty(_tooltipValue)) Then
                iJson.WritePropertyName("TooltipValue") : iJson.WriteValue(_tooltipValue)
            End If

            If (iWithObject) Then
                iJson.WriteEndObject()
            End If
        End If
    End Sub


    'INI-MAIN
    Protected Sub mInitMain()
        'GROUP
        If (_cell.pGroup IsNot Nothing) Then
            _groupId = _cell.pGroup.ID
        End If
        'COLUMN
        If (_cell.pColumn IsNot Nothing) Then
            _columnId = _cell.pColumn.ID
        End If
    End Sub


    'INI-HEADER
    Private Sub mInitHeader()
        ' Sort state is recorded only for header cells whose column can be sorted, as decided by
        ' mIsHeaderOrderBy.
        If (_cell.pRow.pType = BRIGHT_Framework.NControls.NGridview.NEnums.ERowType.HEADER) Then
            If (mIsHeaderOrderBy()) Then
                Dim _gridview As Gridview = _cell.pRow.pTable.pGridview
                'SORTING
                _headerSorted = _gridview.pOrderByColumn Is _cell.pColumn
                _headerDirection = _gridview.pOrderByDirection
            End If
        End If
    End Sub


    'INI-GROUP
    Private Sub mInitGroup()
        ' The two checks are independent, but one cell type can match only one of them, so at most
        ' one flag is set.
        If (_cell.pCellType = BRIGHT_Framework.NControls.NGridview.NEnums.ECellType.COLLAPSE_EXPAND) Then
            _groupColExp = True
        End If
        If (_cell.pCellType = BRIGHT_Framework.NControls.NGridview.NEnums.ECellType.IDENTITATION) Then
            _groupIdentitation = True
        End If
    End Sub


#Region "INIT-CONTENT"
    'INI-CONTENT
    Private Sub mInitContent()
        mInitContentValue()
        mInitContentIcon()
    End Sub


    'INI-CONTENT-VALUE
    Protected Overridable Sub mInitContentValue()
        ' Select Case on a True flag runs the first Case whose TypeOf test is true. WebControl
        ' must therefore be tested before Control, because every WebControl is also a Control.
        If (_cell.pContent IsNot Nothing) Then
            Dim _canConvert As Boolean = True
            Select Case _canConvert
                'WEBCONTROL
                Case TypeOf _cell.pContent Is WebControls.WebControl
                    Dim _wc As WebControls.WebControl = CType(_cell.pContent, WebControls.WebControl)
                    Dim _gridview As BRIGHT_Framework.NControls.NGridview.Gridview = _cell.pRow.pTable.pGridview
                    ' The WebControl is parented to the gridview only while it renders into the
                    ' StringBuilder and is removed straight after, leaving the gridview's Controls
                    ' collection as it was.
                    _gridview.Controls.Add(_wc)
                    Dim _sb As New Text.StringBuilder()
                    Using _sw As New IO.StringWriter(_sb)
                        Using _htw As New HtmlTextWriter(_sw)
                            _wc.RenderControl(_htw)
                        End Using
                    End Using
                    _contentValue = _sb.ToString()
                    _gridview.Controls.Remove(_wc)

                'CONTROL
                Case TypeOf _cell.pContent Is Control
                    ' Other controls are rendered to HTML without being attached to the gridview.
                    Dim _sb As New Text.StringBuilder()
                    Using _sw As New IO.StringWriter(_sb)
                        Using _htw As New HtmlTextWriter(_sw)
                            CType(_cell.pContent, Control).RenderControl(_htw)
                        End Using
                    End Using
                    _contentValue = _sb.ToString()

                'VALUE
                Case Else
                    ' Plain values are stored as their ToString text.
                    _contentValue = _cell.pContent.ToString()
            End Select
        End If
    End Sub


    'INI-CONTENT-ICON
    Protected Sub mInitContentIcon()
        'HEADER
        If (_cell.pRow.pType = BRIGHT_Framework.NControls.NGridview.NEnums.ERowType.HEADER) Then
            ' Header icons come only from the column's static header icon path.
            If (_cell.pColumn IsNot Nothing) Then
                Dim _column As NModels.Column = _cell.pColumn
                If (_contentIcon Is Nothing) Then
                    If (_column.pHeaderIconPath IsNot Nothing) Then
                        _contentIcon = _column.pHeaderIconPath
                    End If
                End If
            End If
        End If
        'GROUP
        If (_cell.pRow.pType = BRIGHT_Framework.NControls.NGridview.NEnums.ERowType.GROUP) Then
            If (_cell.pColumn IsNot Nothing) Then
                Dim _column As NModels.Column = _cell.pColumn
                'PATH
                If (_contentIcon Is Nothing) Then
                    'FUNCTION
                    If (_column.pSummaryIconPathCustom IsNot Nothing) Then
                        ' The custom function receives the group, the column and the cell object.
                        ' When it returns Nothing, the static summary icon path is used instead.
                        _contentIcon = _column.pSummaryIconPathCustom(_cell.pGroup, _column, _cell.pObject)
                    End If
                    'TEXT
                    If (_contentIcon Is Nothing AndAlso _column.pSummaryIconPath IsNot Nothing) Then
                        _contentIcon = _column.pSummaryIconPath
                    End If
                End If
            End If
        End If
        'RECORD
        If (_cell.pRow.pType = BRIGHT_Framework.NControls.NGridview.NEnums.ERowType.RECORD) Then
            ' Record icons are set only when the column's validate function, if it has one,
            ' accepts the row object.
            If (mGetRecordValid() AndAlso _cell.pColumn IsNot Nothing) Then
                Dim _column As NModels.Column = _cell.pColumn
                'PATH
                If (_contentIcon Is Nothing) Then
                    If (_column.pRecordIconPathCustom IsNot Nothing) Then
                        _contentIcon = _column.pRecordIconPathCustom(_column, _cell.pObject)
                    End If
                    If (_contentIcon Is Nothing AndAlso _column.pRecordIconPath IsNot Nothing) Then
                        _contentIcon = _column.pRecordIconPath
                    End If
                End If
                'CHECK
                If (_contentIcon IsNot Nothing) Then
                    'IMAGE
                    If (_contentIcon.StartsWith("~")) Then
                        ' Paths starting with ~ are resolved through mResolvePath; header and
                        ' group icon paths are passed through unchanged.
                        _contentIcon = NNavigation.NMenu.NModels.Item.mResolvePath(_contentIcon)
                    End If
                End If
            End If
        End If
    End Sub
#End Region


    'INI-TOOLTIP
    Private Sub mInitTooltip()
        ' Tooltips are built only for record rows. The value comes from the column and is rendered
        ' by the same rules as the content: WebControl first, then Control, then ToString.
        Dim _column As NModels.Column = _cell?.pColumn
        'DECLARE
        Dim _value As Object = Nothing
        'RECORD
        If (_cell.pRow.pType = BRIGHT_Framework.NControls.NGridview.NEnums.ERowType.RECORD) Then
            _value = _column?.mGetRecordTooltipValue(_cell?.pObject)
        End If

        'SET
        If (_value IsNot Nothing) Then
            Select Case True
                'WEBCONTROL
                Case TypeOf _value Is WebControls.WebControl
                    Dim _wc As WebControls.WebControl = CType(_value, WebControls.WebControl)
                    Dim _gridview As BRIGHT_Framework.NControls.NGridview.Gridview = _cell.pRow.pTable.pGridview
                    ' Same temporary parenting as in mInitContentValue: added before rendering and
                    ' removed after.
                    _gridview.Controls.Add(_wc)
                    Dim _sb As New Text.StringBuilder()
                    Using _sw As New IO.StringWriter(_sb)
                        Using _htw As New HtmlTextWriter(_sw)
                            _wc.RenderControl(_htw)
                        End Using
                    End Using
                    _tooltipValue = _sb.ToString()
                    _gridview.Controls.Remove(_wc)
                'CONTROL
                Case TypeOf _value Is Control
                    Dim _sb As New Text.StringBuilder()
                    Using _sw As New IO.StringWriter(_sb)
                        Using _htw As New HtmlTextWriter(_sw)
                            CType(_value, Control).RenderControl(_htw)
                        End Using
                    End Using
                    _tooltipValue = _sb.ToString()

                'OBJECT
                Case Else
                    _tooltipValue = _value.ToString()
            End Select
        End If
    End Sub


    'INI-TABLE
    Protected Sub mInitTable()
        ' Starts from the render cell's column span; both adjustments below only subtract from it.
        Dim _offset As Integer = _cell.pColumnSpan
        'OFFSET-GROUP
        If (_cell.pRow.pType = BRIGHT_Framework.NControls.NGridview.NEnums.ERowType.GROUP AndAlso _offset > 1) Then
            ' Counts the groups nested below this cell's group: with 3 groups and this group at
            ' index 0, that is 3 - (0 + 1) = 2. The span minus those levels gives how many leading
            ' grid columns the cell covers, e.g. 5 - 2 = 3. Each of those first 3 columns that is
            ' not visible on the web removes one from the span, so one hidden column leaves a span
            ' of 4.
            Dim _countLevels As Integer = _cell.pRow.pTable.pGridview.pGroups.Count - (_cell.pRow.pTable.pGridview.pGroups.IndexOf(_cell.pGroup) + 1)
            Dim _countOffset As Integer = _offset - _countLevels
            Dim _offsetRange As IList(Of BRIGHT_Framework.NControls.NGridview.NModels.Column) = _cell.pRow.pTable.pGridview.pColumns.Take(_countOffset).ToList()
            For Each _column In _offsetRange
                If (Not _column.pVisibleWebYN) Then
                    _offset -= 1
                End If
            Next
        End If
        'OFFSET-EXPAND-BUTTON
        If (_cell.pRow.IndexOf(_cell) = 0) Then
            ' For the first cell of a row, when the first visible group has expansion disabled,
            ' the cell gives up one column of span. A one-column cell is hidden instead, and
            ' mGetJSON then writes nothing for it.
            Dim _firstGroup As NModels.Group = _cell.pRow.pTable.pGridview.pGroups.mGetVisible().FirstOrDefault()
            If (_firstGroup IsNot Nothing) Then
                If (Not _firstGroup.pExpandEnabledYN) Then
                    If (_offset > 1) Then
                        _offset -= 1
                    Else
                        _visible = False
                    End If
                End If
            End If
        End If
        'SET
        _tableColspan = _offset
    End Sub


#Region "INIT-LAYOUT"
    'INI-LAYOUT
    Protected Sub mInitLayout()
        mInitLayoutAttributes()
        mInitLayoutFont()
    End Sub


    'INI-LAYOUT-ATTRIBUTES
    Protected Sub mInitLayoutAttributes()
        ' LayoutDefaultId is written only when the cell's layout is not the default layout for
        ' this row type, compared by reference, or when there is no default. The client therefore
        ' receives only layouts that override the default.
        If (_cell.pLayout IsNot Nothing) Then
            'LOAD-LAYOUT-COLUMN OR GROUP
            Dim _layoutColumn As BRIGHT_Framework.NControls.NGridview.NModels.Layout = Nothing
            If (_cell.pColumn IsNot Nothing) Then
                Select Case _cell.pRow.pType
                    Case BRIGHT_Framework.NControls.NGridview.NEnums.ERowType.HEADER
                        _layoutColumn = _cell.pColumn.pHeaderLayout
                    Case BRIGHT_Framework.NControls.NGridview.NEnums.ERowType.GROUP
                        ' For group rows the default comes from the group's layout, not from the
                        ' column.
                        _layoutColumn = _cell.pGroup.pGroupLayout
                    Case BRIGHT_Framework.NControls.NGridview.NEnums.ERowType.RECORD
                        _layoutColumn = _cell.pColumn.pRecordLayout
                    Case BRIGHT_Framework.NControls.NGridview.NEnums.ERowType.FOOTER
                        _layoutColumn = _cell.pColumn.pFooterLayout
                End Select
            End If

            'LAYOUT-SESSION
            If (_layoutColumn Is Nothing OrElse _layoutColumn IsNot _cell.pLayout) Then
                _layoutDefaultId = _cell.pLayout.pGuid
            End If
        End If

        'COLOR
        If (_cell.pColor IsNot Nothing) Then
            _colorsId = _cell.pColor.pGuid
        End If

        'GROUP-LAYOUT
        If (_cell.pRow.pType = BRIGHT_Framework.NControls.NGridview.NEnums.ERowType.GROUP) Then
            If (_cell.pGroup IsNot Nothing AndAlso _cell.pGroup.pGroupLayout IsNot Nothing) Then
                _layoutBackgroundId = _cell.pGroup.pGroupLayout.pGuid
            End If
        End If
    End Sub


    'INI-LAYOUT-FONT
    Protected Sub mInitLayoutFont()
        'FONT-COLOR
        Dim _fontColor As Drawing.Color = _cell.pFontColor
        ' An empty Color means no font colour was set. Otherwise ColorTranslator.ToHtml gives a
        ' name such as Red for a known colour, or a hex string such as #FF0000 for
        ' Color.FromArgb(255, 0, 0).
        If (Not _fontColor.IsEmpty) Then
            ' The local variable shadows the field, hence the Me qualifier.
            Me._fontColor = Drawing.ColorTranslator.ToHtml(_fontColor)
        End If
        'FONT-BOLD
        _fontBold = _cell.pFontBold
        'CSS-CLASS
        _cssClass = _cell.pCssClass
    End Sub
#End Region


    'INI-EVENT
    Protected Sub mInitEvent()
        Dim _gridview As Gridview = _cell.pRow.pTable.pGridview
        'POSTBACK-EVENT
        _eventPostback = mIsClickPostback()
        'REDIRECT-EVENT
        If (mIsClickRedirect()) Then
            ' Each [member] placeholder in the select URL is replaced by the gridview's identifier
            ' value for that member of the row object. All occurrences of the same placeholder are
            ' replaced in one pass. For example, Edit.aspx?id=[Id] becomes Edit.aspx?id=42 when
            ' mGetIdentifier returns 42 for Id.
            Dim _eventRedirect As String = _gridview.pSelectUrl
            While _eventRedirect.Contains("[") AndAlso _eventRedirect.Contains("]")
                Dim _member As String = _eventRedirect.Substring(_eventRedirect.IndexOf("[") + 1, (_eventRedirect.IndexOf("]") - (_eventRedirect.IndexOf("[") + 1)))
                Dim _value As String = CType(_cell.pRow.pTable.pGridview, Gridview).mGetIdentifier(_cell.pObject, _member)
                _eventRedirect = _eventRedirect.Replace(("[" & _member & "]"), _value)
            End While
            Me._eventRedirect = _eventRedirect
        End If

        'EVENT-CUSTOM
        If (_cell.pColumn IsNot Nothing AndAlso _cell.pRow.pType = BRIGHT_Framework.NControls.NGridview.NEnums.ERowType.RECORD) Then
            Dim _column As NModels.Column = _cell.pColumn
            'ICON-ONCLICK-CUSTOM
            If (_column.pRecordIconOnClickCustom IsNot Nothing) Then
                ' Custom icon click handler text is computed from the row object, only for record
                ' cells that have a column.
                _eventIconCustom = _column.pRecordIconOnClickCustom(_cell.pObject)
            End If
        End If
    End Sub
#End Region

#Region "FUNCTIONS"
    ''' <summary>
    ''' True only for a header cell of a gridview with ordering enabled, whose column allows sorting
    ''' and names something to sort by: an order-by member, a visible member or a visible custom
    ''' function.
    ''' </summary>
    Private Function mIsHeaderOrderBy() As Boolean
        'DECLARE
        Dim _result As Boolean = False
        'HEADER
        If (_cell.pRow.pType = BRIGHT_Framework.NControls.NGridview.NEnums.ERowType.HEADER) Then
            'ENABLED
            If (CType(_cell.pRow.pTable.pGridview, Gridview).pOrderByEnabledYN) Then
                'COL
                If (_cell.pColumn IsNot Nothing) Then
                    'ORDERBY-ENABLED
                    If (_cell.pColumn.pRecordOrderByEnabledYN) Then
                        If (_cell.pColumn.pRecordOrderByMember IsNot Nothing OrElse
                            _cell.pColumn.pRecordVisibleMember IsNot Nothing) Or
                            _cell.pColumn.pRecordVisibleCustomFunction IsNot Nothing Then
                            _result = True
                        End If
                    End If
                End If
            End If
        End If
        'RETURN
        Return _result
    End Function


    'IS-CLICK-POSTBACK
    Private Function mIsClickPostback() As Boolean
        'DECLARE
        Dim _result As Boolean = False

        'CHECK ORDER-BY
        If (_cell.pRow.pType = BRIGHT_Framework.NControls.NGridview.NEnums.ERowType.HEADER) Then
            ' Header cells post back when they are sortable or when the column has a header icon
            ' click handler, but only while the gridview has ordering enabled.
            If (CType(_cell.pRow.pTable.pGridview, Gridview).pOrderByEnabledYN) Then
                If (mIsHeaderOrderBy()) Then
                    _result = True
                End If
                If (_cell.pColumn IsNot Nothing AndAlso TypeOf _cell.pColumn Is NModels.Column) Then
                    Dim _column As NModels.Column = _cell.pColumn
                    If (_column.pHeaderIconOnClick IsNot Nothing) Then
                        _result = True
                    End If
                End If
            End If
        End If
        'CHECK SELECT-GROUP
        If (_cell.pRow.pType = BRIGHT_Framework.NControls.NGridview.NEnums.ERowType.GROUP) Then
            ' Every group-row cell posts back when group selection is enabled.
            If (CType(_cell.pRow.pTable.pGridview, Gridview).pSelectGroupEnabled) Then
                _result = True
            End If
        End If


        'CHECK SELECT
        If (_cell.pRow.pType = BRIGHT_Framework.NControls.NGridview.NEnums.ERowType.RECORD) Then
            Dim _gridview As Gridview = _cell.pRow.pTable.pGridview
            Dim _column As NModels.Column = _cell.pColumn

            If (_gridview.pSelectEnabled) Then
                ' Record postback applies only when there is no select URL. With a URL,
                ' mIsClickRedirect takes over, so the two are never both true for a record.
                If (_gridview.pSelectUrl Is Nothing) Then
                    ' Needs a column, a record key on the owning row (set by Row.mInitRecord
                    ' before cells are built) and passing select validation.
                    _result = _column IsNot Nothing AndAlso _row.pRecordKey IsNot Nothing AndAlso (_gridview.pSelectValidation Is Nothing OrElse _gridview.pSelectValidation(_cell.pObject))
                    If (_result) Then
                        ' The column must then be clickable, or else the cell must have no content
                        ' at all.
                        _result = _column.pRecordClickable OrElse _cell.pContent Is Nothing
                    End If
                End If
            End If
        End If


        'RETURN
        Return _result
    End Function


    'IS-CLICK-REDIRECT
    Private Function mIsClickRedirect() As Boolean
        'DECLARE
        Dim _result As Boolean = False
        'RECORD
        If (_cell.pRow.pType = BRIGHT_Framework.NControls.NGridview.NEnums.ERowType.RECORD) Then
            Dim _gridview As Gridview = _cell.pRow.pTable.pGridview
            Dim _column As NModels.Column = _cell.pColumn

            ' Unlike postback, redirect checks neither pSelectEnabled nor the record key. It needs
            ' only a select URL, a column, passing validation and the same clickable-or-empty
            ' rule.
            If (_gridview.pSelectUrl IsNot Nothing AndAlso _column IsNot Nothing) Then
                'VALIDATION
                If (_gridview.pSelectValidation Is Nothing OrElse _gridview.pSelectValidation(_cell.pObject)) Then
                    'CLICKABLE
                    _result = _column.pRecordClickable OrElse _cell.pContent Is Nothing
                End If
            End If
        End If

        'RETURN
        Return _result
    End Function


    'GET RECORD-VALID
    Private Function mGetRecordValid() As Boolean
        ' Defaults to True, so a column without a validate function, or a cell without a column,
        ' counts as valid.
        Dim _result As Boolean = True
        If (_cell.pColumn IsNot Nothing) Then
            If (_cell.pColumn.pRecordValidateFunction IsNot Nothing) Then
                _result = _cell.pColumn.pRecordValidateFunction(_cell.pObject)
            End If
        End If

        Return _result
    End Function
#Region "PROPERTIES"
    ':: CONTENT
    Public ReadOnly Property pContentValue As String
        Get
            ' HTML or text produced by mInitContentValue; Nothing when the render cell had no
            ' content.
            Return Me._contentValue
        End Get
    End Property
#End Region
#End Region
End Class
End Namespace
