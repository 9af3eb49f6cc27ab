' Lays out a report table as rows of cells, keeping a grid that maps each row to the column slots
' its cells occupy, including slots taken by cells that span several rows or columns. mInit
' rebuilds that grid and then fills a cache of column widths keyed by slot range, before the base
' initialization runs. Cells call back into the table for their grid column, the width of the
' slots they cover and the cells beside them. Those calls read the grid, so it must be built
' before any cell is sized or positioned. Row and column counts are also taken from the grid.
Imports BRIGHT_Framework.NReport.NEnums
Imports BRIGHT_Framework.NReport.NModels


Namespace BRIGHT_Framework.NReport.NControls

    Public Class Table

        Inherits Collection(Of TableRow)

        'Private Variables
        Private _grid As IDictionary(Of TableRow, IDictionary(Of Integer, TableCell)) = New Dictionary(Of TableRow, IDictionary(Of Integer, TableCell))
        ''' <summary>
        ''' Width cache keyed by "start-end", where end is the first slot after the span, so a
        ''' single cell at slot 2 is "2-3". Nothing here clears it, so widths from earlier calls
        ''' stay.
        ''' </summary>
        Private _columns As IDictionary(Of String, Decimal?) = New Dictionary(Of String, Decimal?)

        'Constructor
        Public Sub New()
            MyBase.New(ERepeatDirection.VERTICAL)
        End Sub

        'Public Methods
        Public Function mAddTableRow() As TableRow
            Dim lTableRow As New TableRow
            MyBase.mAdd(lTableRow)
            Return lTableRow
        End Function

        'Protected Methods
        Protected Friend Overrides Sub mInit()
            ' The grid comes first because mInitColumns reads it.
            mInitGrid()
            mInitColumns()
            MyBase.mInit()
        End Sub

        Protected Friend Overrides Sub mInitSizeHeight()
            MyBase.mInitSizeHeight()
            If pSize.pHeight Is Nothing Then
                pSize.pHeight = mGetContentSize.pHeight
            End If
            ' The height is capped at the room the document leaves under the controls above the
            ' table, whether it was set explicitly or taken from the content.
            Dim lRoom As Decimal = pDocument.pHeight.pValue
            Dim lParent = TryCast(pParent, NInterfaces.ICollection)
            If lParent IsNot Nothing AndAlso lParent.pRepeatDirection = ERepeatDirection.VERTICAL Then
                ' Only earlier siblings of a vertical parent count, and each must already have a
                ' height because .Value is read. Example: a document 800 high with siblings of 100
                ' and 50 leaves 650, so a content height of 700 becomes 650.
                lRoom -= lParent.pControls.TakeWhile(Function(p) p IsNot Me).Sum(Function(p) p.pSize.pHeight.Value)
            End If
            If (pSize.pHeight > lRoom) Then
                pSize.pHeight = lRoom
            End If
        End Sub

        Protected Friend Overrides Sub mInitSizeWidth()
            MyBase.mInitSizeWidth()
            If pSize.pWidth Is Nothing Then
                pSize.pWidth = mGetContentSize.pWidth
            End If
        End Sub

        Protected Friend Function mGetColumnIndex(ByVal iTableCell As TableCell) As Integer
            Dim lTableCellsKeyValuePairs = _grid(iTableCell.pParent)
            ' Column keys are sorted, so the result is the slot where the cell first appears, not
            ' its place among the row's own cells. A row holding A, which spans two columns, and
            ' then B lists A, A, B, so B gets index 2.
            Dim lTableCells = (From p In lTableCellsKeyValuePairs Order By p.Key Select p.Value).ToList()
            Return lTableCells.IndexOf(iTableCell)
        End Function

        ''' <summary>
        ''' Returns the cached width for the span. For spans wider than one column, it otherwise
        ''' builds the width from the first row whose fitting cells add up exactly to the span. A
        ''' single column with no cached width gives Nothing.
        ''' </summary>
        Protected Friend Function mGetColumnWidth(ByVal iIndex As Integer, ByVal iColumnSpan As Integer) As Decimal?
            Dim lWidth As Decimal? = Nothing
            Dim lStartIndex As Integer = iIndex
            Dim lEndIndex As Integer = iIndex + iColumnSpan
            Dim lStartEndIndex As String = CStr(lStartIndex) & "-" & CStr(lEndIndex)
            If _columns.ContainsKey(lStartEndIndex) Then
                lWidth = _columns(lStartEndIndex)
            End If
            If (lWidth Is Nothing And iColumnSpan > 1) Then
                For Each lTableRowKeyValuePair In _grid
                    Dim lTableCellsKeyValuePairs As IDictionary(Of Integer, TableCell) _
                        = lTableRowKeyValuePair.Value
                    Dim lTableCells As IList(Of TableCell) _
                        = New List(Of TableCell)
                    For Each lTableCellKeyValuePair In lTableCellsKeyValuePairs
                        Dim lIndex As Integer = lTableCellKeyValuePair.Key
                        Dim lColumnSpan As Integer = lTableCellKeyValuePair.Key _
                            + lTableCellKeyValuePair.Value.pColumnSpan
                        Dim lStartEndIndex2 As String = CStr(lIndex) & "-" & CStr(lColumnSpan)
                        ' Skips cells that start before the range or end after it.
                        If ((lIndex < lStartIndex) Or (lColumnSpan > lEndIndex)) Then
                            Continue For
                        End If
                        ' A wider cell counts only if its own range already has a cached width,
                        ' while single-column cells count regardless.
                        If (Not _columns.ContainsKey(lStartEndIndex2)) Then
                            If (lTableCellKeyValuePair.Value.pColumnSpan <> 1) Then
                                Continue For
                            End If
                        End If
                        lTableCells.Add(lTableCellKeyValuePair.Value)
                    Next
                    ' Example: slots 1 and 2 hold single cells 40 and 60 wide, so a request for
                    ' (1, 2) gives 100, which is stored as "1-3". The widths are the cells'
                    ' current sizes, so those must already be set.
                    If (lTableCells.Select(Function(p As TableCell) p.pColumnSpan).Sum() _
                        = iColumnSpan) Then
                        lWidth = lTableCells.Select(Function(p As TableCell) p.pSize.pWidth).Sum()
                        _columns(lStartEndIndex) = lWidth
                        Exit For
                    End If
                Next
            End If
            Return lWidth
        End Function

        Protected Friend Function mGetTableCell(ByVal iTableRow As TableRow, ByVal iIndex As Integer) As TableCell
            ' Throws when the row or the slot has no entry in the grid.
            Return _grid(iTableRow)(iIndex)
        End Function

        'Private Methods
        Private Sub mInitGrid()
            ' _grid maps each row to its slots: a cell spanning n columns sits under n consecutive
            ' keys, and a cell spanning rows appears in each row it covers.
            _grid.Clear()
            ' Every row gets its dictionary up front so that cells spanning downward can write
            ' into rows not yet visited.
            For Each lTableRow As TableRow In pControls
                _grid.Add(lTableRow, New Dictionary(Of Integer, TableCell))
            Next
            Dim lRowIndex As Integer = 0
            For Each lTableRow As TableRow In pControls
                Dim lColumnIndex As Integer = 0
                For Each lTableCell As TableCell In lTableRow.pControls
                    ' A row span must not run past the last row, because pControls(lIndex) is
                    ' indexed directly.
                    For lIndex As Integer = lRowIndex To (lRowIndex + lTableCell.pRowSpan - 1)
                        Dim lColumns As IDictionary(Of Integer, TableCell) _
                            = _grid(pControls(lIndex))
                        Dim lColumnSpan As Integer = lTableCell.pColumnSpan
                        Dim lIndex2 As Integer = lColumnIndex
                        ' Occupied slots are stepped over, so a cell lands to the right of cells
                        ' reaching down from earlier rows. Example: if row 0 holds A with row span
                        ' 2 and then B, the first cell of row 1 takes slot 1 because A holds slot
                        ' 0.
                        While (lColumnSpan > 0)
                            If (Not lColumns.ContainsKey(lIndex2)) Then
                                lColumns.Add(lIndex2, lTableCell)
                                lColumnSpan -= 1
                            End If
                            lIndex2 += 1
                        End While
                    Next
                    lColumnIndex += lTableCell.pColumnSpan
                Next
                lRowIndex += 1
            Next
        End Sub

        Private Sub mInitColumns()
            For Each lTableRowKeyValuePair In _grid
                For Each lTableCellKeyValuePair In lTableRowKeyValuePair.Value
                    Dim lIndex As Integer = lTableCellKeyValuePair.Key
                    Dim lColumnSpan As Integer = lTableCellKeyValuePair.Key _
                        + lTableCellKeyValuePair.Value.pColumnSpan
                    Dim lStartEndIndex As String = CStr(lIndex) & "-" & CStr(lColumnSpan)
                    ' Only a cell's first slot in the row is used, so a column-spanning cell is
                    ' keyed once, by its full range.
                    If (lTableRowKeyValuePair.Value.Any(Function(p) p.Key < lIndex AndAlso p.Value Is lTableCellKeyValuePair.Value)) Then
                        Continue For
                    End If
                    ' The first row to reach a range wins, and only cells whose width unit is set
                    ' are cached.
                    If (Not _columns.ContainsKey(lStartEndIndex)) Then
                        If (lTableCellKeyValuePair.Value.pWidth.pType <> Global.BRIGHT_Framework.NControls.NBase.NEnums.EUnitType.NOTSET) Then
                            Dim lWidth As Decimal? _
                                = lTableCellKeyValuePair.Value.pSize.pWidth
                            _columns.Add(lStartEndIndex, lWidth)
                        End If
                    End If
                Next
            Next
        End Sub

        'Public Properties
        Public ReadOnly Property pNumberOfRows() As Integer
            Get
                Return _grid.Count
            End Get
        End Property

        Public ReadOnly Property pNumberOfColumns() As Integer
            Get
                ' Counts the slots of the first row, so at least one row is needed because First
                ' throws on an empty grid.
                Return _grid.First.Value.Count
            End Get
        End Property

    End Class

End Namespace
