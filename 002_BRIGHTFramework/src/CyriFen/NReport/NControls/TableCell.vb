' Models a table cell that stacks labels, page numbers and other controls vertically and can span
' several rows and columns. It sizes and places itself through its row and that row's table. Its
' width comes from the table's column-width cache or from an even share of the row width. Its
' height comes from the row or rows it covers. Its left position is pushed past cells that reach
' into its row from rows above.
Imports BRIGHT_Framework.NReport.NEnums
Imports BRIGHT_Framework.NReport.NModels


Namespace BRIGHT_Framework.NReport.NControls

    Public Class TableCell

        Inherits Collection(Of Control)

        'Private Variables
        Private _rowSpan As Integer = 1
        Private _columnSpan As Integer = 1

        'Constructor
        Public Sub New()
            MyBase.New(ERepeatDirection.VERTICAL)
        End Sub

        'Public Methods
        Public Function mAddLabel() As Label
            Dim lLabel As New Label
            MyBase.mAdd(lLabel)
            Return lLabel
        End Function

        Public Function mAddPageNumber() As PageNumber
            Dim lPageNumber As New PageNumber
            MyBase.mAdd(lPageNumber)
            Return lPageNumber
        End Function

        'Protected Methods
        Protected Friend Overrides Sub mInitSizeWidth()
            MyBase.mInitSizeWidth()
            If pSize.pWidth Is Nothing Then
                ' pIndex is the grid slot, so this asks for the width of exactly the slots this
                ' cell covers.
                pSize.pWidth = pParent.pParent.mGetColumnWidth(pIndex, pColumnSpan)
            End If
            If pSize.pWidth Is Nothing Then
                If pParent.pSize.pWidth IsNot Nothing Then
                    Dim lNumberOfColumnsWidth As Decimal = 0
                    Dim lNumberOfColumns As Integer = 0
                    Dim lNumberOfColumnsNoWidth As New List(Of Integer)
                    ' Only widths already cached for single columns count here, because
                    ' mGetColumnWidth does not build a width for a span of one. Example: a row 300
                    ' wide with three columns, where only column 0 is cached at 60, gives (300 -
                    ' 60) / 2 = 120 per column, so a cell spanning two columns gets 240.
                    For i = 0 To pParent.pParent.pNumberOfColumns - 1
                        Dim lColumnWidth As Decimal?
                        lColumnWidth = pParent.pParent.mGetColumnWidth(i, 1)
                        If Not lColumnWidth Is Nothing Then
                            lNumberOfColumnsWidth += lColumnWidth
                            lNumberOfColumns += 1
                        Else
                            lNumberOfColumnsNoWidth.Add(i)
                        End If
                    Next
                    Dim lCellsWidth As Decimal = pParent.pSize.pWidth - lNumberOfColumnsWidth
                    Dim lNumberOfCellsNoWidth As Integer = pParent.pParent.pNumberOfColumns - lNumberOfColumns
                    pSize.pWidth = ((lCellsWidth / lNumberOfCellsNoWidth) * pColumnSpan)
                End If
            End If
        End Sub

        Protected Friend Overrides Sub mInitSizeHeight()
            MyBase.mInitSizeHeight()
            ' Both branches replace any height set before this point, and a row span below 1
            ' leaves the height as it is.
            If (_rowSpan > 1) Then
                pSize.pHeight = mGetSpanHeight()
            End If
            If (_rowSpan = 1) Then
                pSize.pHeight = pParent.pSize.pHeight
            End If
        End Sub

        Protected Friend Overrides Sub mInitPositionLeft(ByVal iPage As Page)
            MyBase.mInitPositionLeft(iPage)
            Dim lColumnTableCells As IList(Of TableCell) = New List(Of TableCell)
            ' Visits the slots left of this cell once per distinct cell and adds widths only for
            ' cells owned by other rows, so a cell reaching down from above pushes this one right.
            ' Example: in row 1, if A from row 0 (width 50) holds slot 0, the cell at slot 1 moves
            ' 50 further right.
            For i = 0 To (pIndex - 1)
                Dim lColumnTableCell As TableCell = pParent.pParent.mGetTableCell(pParent, i)
                If Not lColumnTableCells.Contains(lColumnTableCell) Then
                    lColumnTableCells.Add(lColumnTableCell)
                    If Not pParent.pControls.Contains(lColumnTableCell) Then
                        pPosition(iPage).pLeft += lColumnTableCell.pSize.pWidth
                    End If
                End If
            Next
        End Sub

        'Private Methods
        Private Function mGetSpanHeight() As Decimal
            Dim lHeight As Decimal = 0
            ' Sums the heights of this cell's row and the rows below it up to the span, so those
            ' rows must already be sized.
            Dim lStartIndex As Integer = Array.IndexOf(pParent.pParent.pControls, pParent)
            Dim lEndIndex As Integer = lStartIndex + (_rowSpan - 1)
            For i = lStartIndex To lEndIndex
                lHeight += pParent.pParent.pControls(i).pSize.pHeight
            Next
            Return lHeight
        End Function

        'Public Properties
        Public Property pParent() As TableRow
            Get
                Return MyBase.pParent
            End Get
            Set(value As TableRow)
                MyBase.pParent = value
            End Set
        End Property

        Public Property pRowSpan() As Integer
            Get
                Return _rowSpan
            End Get
            Set(value As Integer)
                _rowSpan = value
            End Set
        End Property

        Public Property pColumnSpan() As Integer
            Get
                Return _columnSpan
            End Get
            Set(value As Integer)
                _columnSpan = value
            End Set
        End Property

        Private ReadOnly Property pIndex() As Integer
            Get
                ' The grid slot taken from the table, not the position among the row's own cells.
                Return pParent.pParent.mGetColumnIndex(Me)
            End Get
        End Property

    End Class

End Namespace
