' Builds one grid row that heads a group of records: it holds the group key, the group model and
' the records that fall in the group, and fills itself with cells as soon as it is constructed.
' The constructor first decides whether summaries show; then mInit adds cells in a fixed order.
' First come indentation cells for the visible groups before this one, then a collapse/expand
' cell, then a caption cell spanning up to the first summary column, then summary cells from that
' column on. The first record of the data source is attached to every cell and decides the caption
' and the expanded state. Nested group rows link through the parent row, which mGetFullKey and
' mGetLast walk.
Option Strict On
Namespace BRIGHT_Framework.NControls.NGridview.NRender.NRows
    Public Class Group
        Inherits Row
        '
        Private _key As Object
        Private _group As NModels.Group
        Private _dataSource As IList
        '
        Private _columnSpan As Integer
        '
        Private _expandedYN As Nullable(Of Boolean)
        Private _totalBottomYN As Boolean
        Private _showSummaryYN As Boolean
        '
        Public Sub New(iKey As Object, iTable As Table, iGroup As NModels.Group, iDataSource As IList,
                       Optional iParentRow As Row = Nothing, Optional iTotalBottomYN As Boolean = False)
            MyBase.New(iTable, iParentRow)
            'constructor
            _key = iKey
            _group = iGroup
            _dataSource = iDataSource
            _totalBottomYN = iTotalBottomYN
            _showSummaryYN = True
            'init show summary ?
            If pTable.pGridview.pGroupTotalOnBottomYN AndAlso Not _totalBottomYN Then _showSummaryYN = False
            mInit()
        End Sub
        '
        Public Function mGetFullKey() As String
            ' Recurses up the parent chain and joins the keys of enclosing group rows, outermost
            ' first, with underscores; a group keyed 3 under a group keyed "A" yields "A_3". A
            ' parent that is not a group row ends the chain.
            Dim vResult As String = ""
            '-----
            If pParentRow IsNot Nothing AndAlso TypeOf pParentRow Is Group Then
                vResult &= CType(pParentRow, Group).mGetFullKey & "_"
            End If
            '-----
            vResult &= _key.ToString
            '-----
            Return vResult
        End Function
        '
        Public Function mGetLast() As Row
            ' Follows the last child down through nested group rows and returns the deepest one
            ' found; a nested group with no children is returned itself, and a row without
            ' children gives Nothing.
            Dim vResult As Row = Me.pChildRows.LastOrDefault
            If vResult IsNot Nothing AndAlso TypeOf vResult Is Group Then
                Dim vCheck = CType(vResult, Group).mGetLast
                If vCheck IsNot Nothing Then vResult = vCheck
            End If
            Return vResult
        End Function
        '
        Private Sub mInit()
            ' mInitRow must run first, since the group and summary cells copy the row color and
            ' layout it sets.
            mInitRow()
            '
            mInitGroups()
            '
            mInitColumns()
        End Sub
        '
        Private Sub mInitRow()
            pColor = pTable.pGridview.mGetColor(_group.pGroupColor)
            pLayout = _group.pGroupLayout
        End Sub
        '
        Private Sub mInitGroups()
            ' With G visible groups, this group at index i, C visible columns and first summary
            ' column k, this method and mInitColumns add i indentation cells, one title cell, a
            ' caption spanning G-i+k slots and C-k summary cells, totalling G+1+C. This matches a
            ' record row's one leading cell, G group cells and C column cells.
            Dim vColumns = pTable.pGridview.pColumns.mGetVisible()
            Dim vGroups = pTable.pGridview.pGroups.mGetVisible()
            '
            For Each vGroup In vGroups
                ' Each group before this one gets an indentation cell; reaching this group adds
                ' its own cells and stops, so deeper groups get none. If this group is not among
                ' the visible groups, only indentation cells are added and the expanded state
                ' stays unset.
                If Not vGroup Is _group Then
                    Dim vIdentitationCell As New Cell(Me, _group)
                    vIdentitationCell.pColor = pColor
                    vIdentitationCell.pLayout = pLayout
                    vIdentitationCell.pCellType = NEnums.ECellType.IDENTITATION
                    vIdentitationCell.pObject = mGetObject()
                    Me.Add(vIdentitationCell)
                End If
                If vGroup Is _group Then
                    Dim vSummaryColumnsIndex As Integer = -1
                    If _showSummaryYN Then
                        'get first summary column index
                        Dim vFirstSummaryColumn = vColumns.FirstOrDefault(Function(vColumn) vColumn.pSummaryEnabledYN)
                        If vFirstSummaryColumn IsNot Nothing Then vSummaryColumnsIndex = vColumns.IndexOf(vFirstSummaryColumn)
                    End If
                    '
                    Dim vTitleCell As New Cell(Me, vGroup)
                    vTitleCell.pColor = pColor
                    vTitleCell.pLayout = pLayout
                    vTitleCell.pCellType = NEnums.ECellType.COLLAPSE_EXPAND
                    vTitleCell.pObject = mGetObject()
                    Me.Add(vTitleCell)
                    '
                    Dim vEmptyCell As New Cell(Me, vGroup)
                    vEmptyCell.pColor = pColor
                    vEmptyCell.pLayout = pLayout
                    vEmptyCell.pContent = mGetVisibleValue()
                    ' Covers the remaining group slots plus the columns before the first summary
                    ' column, so the row is as wide as a record row. For example, with 3 groups,
                    ' this group at index 1 and the summary at column 2, the span is 3-1+2 = 4. With
                    ' no visible summary column the index stays -1, so the span falls back to all
                    ' visible columns.
                    vEmptyCell.pColumnSpan = vGroups.Count - vGroups.IndexOf(_group) + If(vSummaryColumnsIndex >= 0, vSummaryColumnsIndex, vColumns.Count)
                    vEmptyCell.pObject = mGetObject()
                    Me.Add(vEmptyCell)
                    '
                    _expandedYN = vGroup.mGetExpandedYN(mGetObject)
                    Exit For
                End If
            Next
        End Sub
        '
        Private Sub mInitColumns()
            Dim vShowTotalYN As Boolean = True
            '
            If _showSummaryYN Then
                For Each vColumnGroup In pTable.pGridview.pColumns.mGetVisible()
                    ' Columns are skipped only until the first summary-enabled one; from then on
                    ' every visible column gets a cell, summary or not, filling the width the
                    ' caption span leaves.
                    If vShowTotalYN = True AndAlso Not vColumnGroup.pSummaryEnabledYN Then Continue For
                    '
                    vShowTotalYN = False
                    '
                    Dim vCell As New Cell(Me, _group, vColumnGroup)
                    vCell.pColor = pColor
                    vCell.pLayout = vColumnGroup.pSummaryLayout
                    ' Summary cells take the bold setting of the group row's layout instead of
                    ' that of the column's summary layout.
                    vCell.pLayout.pFontBoldYN = pLayout.pFontBoldYN
                    '
                    If _group.pSummaryYN Then
                        vCell.pContent = vColumnGroup.mGetSummaryValue(_group, _dataSource)
                    End If
                    vCell.pObject = mGetObject()
                    Me.Add(vCell)
                Next
            End If
        End Sub
        '
        Private Function mGetObject() As Object
            Dim vObject As Object = Nothing
            ' An empty data source gives Nothing; otherwise the first record represents the whole
            ' group.
            If _dataSource.Count > 0 Then vObject = _dataSource(0)
            '
            Return vObject
        End Function
        '
        Private Function mGetVisibleValue() As Object
            Dim vVisibleValue As Object = Nothing
            ' Bottom total rows show the gridview's custom total title; heading rows show the
            ' group value of the first record, or Nothing when the group has no records.
            If Not _totalBottomYN AndAlso _dataSource.Count > 0 Then
                vVisibleValue = _group.mGetGroupVisibleValue(_dataSource.Item(0), True)
            End If
            If _totalBottomYN Then
                vVisibleValue = pTable.pGridview.pGroupTotalTitleCustom
            End If
            '
            Return vVisibleValue
        End Function
        '
        Public ReadOnly Property pKey As Object
            Get
                Return _key
            End Get
        End Property
        '
        Public Property pExpandedYN As Nullable(Of Boolean)
            Get
                ' When no value is stored, this falls back to the group model's state for the
                ' first record, so setting Nothing restores that default.
                Return If(_expandedYN.HasValue, _expandedYN.Value, _group.mGetExpandedYN(mGetObject))
            End Get
            Set(value As Nullable(Of Boolean))
                _expandedYN = value
            End Set
        End Property
        '
        Public ReadOnly Property pDataSource As IList
            Get
                Return _dataSource
            End Get
        End Property
        '
        Public ReadOnly Property pGroup As NModels.Group
            Get
                Return _group
            End Get
        End Property
    End Class
End Namespace
