' Takes a snapshot of one render row for the client-side table. The constructor copies position,
' type, parent, layout and colour ids, and group or record state, then builds one NTable.Cell per
' web-visible cell. mGetJSON writes those values followed by a Cells array, with each cell writing
' its own object. Row positions are indices into the render table, so RowParent and
' GroupRangeUntil point at the RowIndex of other rows. Defaults such as no parent, expanded and no
' range are left out of the JSON.
Imports Newtonsoft.Json
Imports System.Web.UI

Namespace BRIGHT_Framework.NWeb.NControls.NGridview.NRender.NTable
<Serializable()>
Public Class Row
    Inherits NSerializer.Serializable
    'NON-SERIALIZABLE
    <NonSerialized()>
    Private _table As Table
    <NonSerialized()>
    Private _row As BRIGHT_Framework.NControls.NGridview.NRender.Row
    'SERIALIZABLE
    ':: GENERAL
    Private _rowIndex As Integer
    Private _rowId As String
    Private _rowType As BRIGHT_Framework.NControls.NGridview.NEnums.ERowType
    ''' <summary>
    ''' -1 means no parent row; otherwise it holds the parent's index in the render table.
    ''' </summary>
    Private _rowParent As Integer
    Private _layoutId As String
    Private _colorsId As String
    ':: RECORD
    Private _recordKey As String
    Private _recordSelected As Boolean
    ''' <summary>
    ''' One entry per column whose record value is offered as a tooltip; serialized as the
    ''' RecordTooltip array.
    ''' </summary>
    Private _recordTooltip As IList(Of NTable.STooltip)
    ':: GROUP
    Private _groupKey As String
    ''' <summary>
    ''' Defaults to True, so only a collapsed group writes GroupExpanded.
    ''' </summary>
    Private _groupExpanded As Boolean
    ''' <summary>
    ''' Render-table index of the last row covered by a group, or -1 when the group has no child
    ''' rows.
    ''' </summary>
    Private _groupRangeUntil As Integer
    Private _groupSelected As Boolean
    ':: COLLECTIONS
    Private _cells As IList(Of NTable.Cell)

#Region "INIT"
    Public Sub New()
        _rowParent = -1
        _recordTooltip = New List(Of NTable.STooltip)()
        _groupExpanded = True
        _groupRangeUntil = -1
        _cells = New List(Of NTable.Cell)
    End Sub
    ''' <summary>
    ''' Cells are built last because NTable.Cell reads this row's pRecordKey, which mInitRecord
    ''' sets.
    ''' </summary>
    Public Sub New(ByVal iTable As Table, ByVal iRow As BRIGHT_Framework.NControls.NGridview.NRender.Row)
        Me.New()
        _table = iTable
        _row = iRow
        'Init
        mInitRow()
        mInitGroup()
        mInitRecord()
        mInitCells()
    End Sub
#End Region

#Region "INIT-CORE"
    Protected Friend Sub mGetJSON(ByVal iJson As JsonTextWriter, Optional iWithObject As Boolean = True)
        If (iWithObject) Then : iJson.WriteStartObject()
        End If

        'GENERAL
        If (Not String.IsNullOrEmpty(_rowId)) Then
            iJson.WritePropertyName("RowId") : iJson.WriteValue(_rowId)
        End If
        iJson.WritePropertyName("RowType") : iJson.WriteValue(_rowType.ToString())
        iJson.WritePropertyName("RowIndex") : iJson.WriteValue(_rowIndex)
        'ROW-PARENT
        If (_rowParent >= 0) Then
            iJson.WritePropertyName("RowParent") : iJson.WriteValue(_rowParent)
        End If
        If (Not String.IsNullOrEmpty(_layoutId)) Then
            iJson.WritePropertyName("LayoutId") : iJson.WriteValue(_layoutId)
        End If
        If (Not String.IsNullOrEmpty(_colorsId)) Then
            iJson.WritePropertyName("ColorsId") : iJson.WriteValue(_colorsId)
        End If

        'RECORD
        If (Not String.IsNullOrEmpty(_recordKey)) Then
            iJson.WritePropertyName("RecordKey") : iJson.WriteValue(_recordKey)
        End If
        If (_recordSelected) Then
            iJson.WritePropertyName("RecordSelected") : iJson.WriteValue(_recordSelected)
        End If
        If (_recordTooltip.Count > 0) Then
            iJson.WritePropertyName("RecordTooltip")
            iJson.WriteStartArray()
            For Each _currentTooltip As NTable.STooltip In _recordTooltip
                iJson.WriteStartObject()
                iJson.WritePropertyName("ColumnId") : iJson.WriteValue(_currentTooltip.ColumnId)
                iJson.WritePropertyName("Value") : iJson.WriteValue(_currentTooltip.Value)
                iJson.WriteEndObject()
            Next
            iJson.WriteEndArray()
        End If

        'GROUP
        If (Not String.IsNullOrEmpty(_groupKey)) Then
            iJson.WritePropertyName("GroupKey") : iJson.WriteValue(_groupKey)
        End If
        If (Not _groupExpanded) Then
            iJson.WritePropertyName("GroupExpanded") : iJson.WriteValue(_groupExpanded)
        End If
        If (_groupRangeUntil >= 0) Then
            iJson.WritePropertyName("GroupRangeUntil") : iJson.WriteValue(_groupRangeUntil)
        End If
        If (_groupSelected) Then
            iJson.WritePropertyName("GroupSelected") : iJson.WriteValue(_groupSelected)
        End If

        'CELLS
        iJson.WritePropertyName("Cells")
        iJson.WriteStartArray()
        ' Hidden cells write nothing, so the JSON array can be shorter than _cells.
        For Each _currentCell As NControls.NGridview.NRender.NTable.Cell In Me._cells
            _currentCell.mGetJSON(iJson, True)
        Next
        iJson.WriteEndArray()

        If (iWithObject) Then : iJson.WriteEndObject()
        End If
    End Sub


    'INI-GENERAL
    Private Sub mInitRow()
        'INDEX
        _rowIndex = _row.pTable.IndexOf(_row)
        'GUID
        _rowId = _row.pGuid
        'TYPE
        _rowType = _row.pType
        'LAYOUT
        If (_row.pLayout IsNot Nothing) Then
            _layoutId = _row.pLayout.pGuid
        End If
        'COLOR
        If (_row.pColor IsNot Nothing) Then
            _colorsId = _row.pColor.pGuid
        End If

        'PARENT
        If (_row.pParentRow IsNot Nothing) Then
            ' The parent position is looked up in the same render table as RowIndex, so the two
            ' line up.
            _rowParent = _row.pTable.IndexOf(_row.pParentRow)
        End If
    End Sub


    'INI-GROUP
    Private Sub mInitGroup()
        If (_row.pType = BRIGHT_Framework.NControls.NGridview.NEnums.ERowType.GROUP) Then
            Dim _gridview As Gridview = _row.pTable.pGridview
            Dim _row_ As BRIGHT_Framework.NControls.NGridview.NRender.NRows.Group = _row
            Dim _group As NModels.Group = _row_.pGroup
            'READ-STATE
            Dim _expanded As Boolean = _row_.pExpandedYN
            'DICTIONARY
            If (_group.pExpandEnabledYN) Then
                ' A stored state in the gridview's pGroupStates, keyed by the group's full key,
                ' overrides the row's own expanded flag. This happens only for groups that allow
                ' expanding; other groups keep pExpandedYN.
                If (_gridview.pGroupStates.ContainsKey(_row_.mGetFullKey())) Then
                    _expanded = _gridview.pGroupStates(_row_.mGetFullKey())
                End If
            End If

            'KEY
            _groupKey = _row_.mGetFullKey()
            'EXPANDED
            _groupExpanded = _expanded
            'RANGE-UNTIL
            If (_row_.pChildRows.Count > 0) Then
                ' For example, a group row at index 3 whose mGetLast row sits at index 7 gets
                ' GroupRangeUntil 7.
                _groupRangeUntil = _row_.pTable.IndexOf(_row_.mGetLast())
            End If
            'SELECTED
            If (String.Equals(_groupKey, _gridview.pSelectedGroupKey)) Then
                ' String.Equals accepts Nothing on either side and compares ordinally.
                _groupSelected = True
            End If
        End If
    End Sub


    'INI-RECORD
    Private Sub mInitRecord()
        ' Record state is chosen by the render row's class, not by pType.
        If (TypeOf _row Is BRIGHT_Framework.NControls.NGridview.NRender.NRows.Record) Then
            Dim _gridview As Gridview = _row.pTable.pGridview
            Dim _row_ As BRIGHT_Framework.NControls.NGridview.NRender.NRows.Record = _row
            'KEY
            Dim _key As Object = _gridview.mGetIdentifier(_row_.pObject, Nothing)
            If (_key IsNot Nothing) Then
                _recordKey = _key.ToString()
            End If
            'TOOLTIP
            For Each _column As NModels.Column In _row.pTable.pGridview.pColumns
                ' An entry is added when the column has record tooltips enabled and is either
                ' hidden or flagged to show its value as a tooltip while visible.
                If (_column.pRecordTooltipEnabledYN) Then
                    'TOOLTIP-VISIBLE
                    If (Not _column.pVisibleYN OrElse _column.pVisibleTooltipYN) Then
                        Dim _value As Object = _column.mGetRecordVisibleValue(_row_.pObject)
                        'RENDER-CONTROL
                        If (TypeOf _value Is Control) Then
                            ' Control values are rendered to HTML so that the tooltip value is a
                            ' string.
                            Dim _sb__ As New Text.StringBuilder()
                            Using _sw_ As New IO.StringWriter(_sb__)
                                Using _htw_ As New HtmlTextWriter(_sw_)
                                    CType(_value, Control).RenderControl(_htw_)
                                End Using
                            End Using
                            _value = _sb__.ToString()
                        End If
                        'ADD-COLLECTION
                        Dim _tooltip As New NTable.STooltip With {
                            .ColumnId = _column.ID,
                            .Value = CStr(_value)
                        }
                        Me._recordTooltip.Add(_tooltip)
                    End If
                End If
            Next
            'SELECTED
            If (_row_.pObject Is _gridview.pSelectedRecord) Then
                ' Selection is decided by reference equality with the gridview's selected record
                ' object.
                _recordSelected = True
            End If
        End If
    End Sub


    'INI-CELLS
    Private Sub mInitCells()
        For Each _cell As BRIGHT_Framework.NControls.NGridview.NRender.Cell In _row
            'SKIP
            If (_cell.pColumn IsNot Nothing AndAlso Not _cell.pColumn.pVisibleWebYN) Then
                Continue For
            End If

            Dim _cell_ As New NTable.Cell(Me, _cell)

            'ADD
            Me._cells.Add(_cell_)
        Next
    End Sub
#End Region

#Region "PROPERTIES"
    Public ReadOnly Property pRowIndex As Integer
        Get
            Return _rowIndex
        End Get
    End Property


    Public ReadOnly Property pRowParent As Integer
        Get
            Return _rowParent
        End Get
    End Property

    Public ReadOnly Property pRowType As BRIGHT_Framework.NControls.NGridview.NEnums.ERowType
        Get
            Return _rowType
        End Get
    End Property

    ''' <summary>
    ''' Read by NTable.Cell when deciding record postback.
    ''' </summary>
    Public ReadOnly Property pRecordKey As String
        Get
            Return _recordKey
        End Get
    End Property

    Public ReadOnly Property pCells As IList(Of NTable.Cell)
        Get
            Return Me._cells
        End Get
    End Property


    Public ReadOnly Property pGroupExpanded As Boolean
        Get
            Return _groupExpanded
        End Get
    End Property
#End Region
End Class
End Namespace
