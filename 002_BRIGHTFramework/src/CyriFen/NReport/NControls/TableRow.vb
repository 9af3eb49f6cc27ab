' Represents one table row whose cells are laid out horizontally. It takes its width from the
' table and shares the table's height evenly among the rows that have no set height.
Imports BRIGHT_Framework.NReport.NEnums
Imports BRIGHT_Framework.NReport.NModels


Namespace BRIGHT_Framework.NReport.NControls

    Public Class TableRow

        Inherits Collection(Of TableCell)

        'Constructor
        Public Sub New()
            MyBase.New(ERepeatDirection.HORIZONTAL)
        End Sub

        'Public Methods
        Public Function mAddTableCell() As TableCell
            Dim lTableCell As New TableCell
            MyBase.mAdd(lTableCell)
            Return lTableCell
        End Function

        'Protected Methods
        Protected Friend Overrides Sub mInitSizeWidth()
            MyBase.mInitSizeWidth()
            ' The table's width replaces any width set before this point.
            pSize.pWidth = pParent.pSize.pWidth
        End Sub

        Protected Friend Overrides Sub mInitSizeHeight()
            MyBase.mInitSizeHeight()
            If pSize.pHeight Is Nothing Then
                If pParent.pSize.pHeight IsNot Nothing Then
                    Dim lRowsHeight As Decimal = 0
                    Dim lNumberOfRows As Integer = 0
                    ' Example: a table 300 high with three rows, one of them set to 100, gives
                    ' each unset row (300 - 100) / 2 = 100. The row count comes from the grid, so
                    ' the table's grid must be built first.
                    For Each lTableRow As TableRow In pParent.pControls
                        If lTableRow.pHeight.pType <> Global.BRIGHT_Framework.NControls.NBase.NEnums.EUnitType.NOTSET Then
                            lRowsHeight += lTableRow.pSize.pHeight
                            lNumberOfRows += 1
                        End If
                    Next
                    Dim lCellsHeight As Decimal = pParent.pSize.pHeight - lRowsHeight
                    Dim lNumberOfCellsNoHeight As Integer = pParent.pNumberOfRows - lNumberOfRows
                    pSize.pHeight = (lCellsHeight / lNumberOfCellsNoHeight)
                End If
            End If
            ' A row never ends shorter than its content, even after receiving its even share.
            If (mGetContentSize().pHeight > pSize.pHeight) Then
                pSize.pHeight = mGetContentSize().pHeight
            End If
        End Sub

        'Public Properties
        Public Property pParent() As Table
            Get
                Return MyBase.pParent
            End Get
            Set(value As Table)
                MyBase.pParent = value
            End Set
        End Property

    End Class

End Namespace
