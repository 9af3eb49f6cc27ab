' Builds the grid's footer row once the table exists. mInitRow sets the row's color from the
' gridview and its layout from the first visible group, and must run first because the cells copy
' pColor and pLayout. When groups are visible, mInitGroups adds one indentation cell that holds
' the footer title and spans the group columns. mInitColumns then adds summary cells for visible
' web columns, folding leading empty summaries into that indentation cell.
Imports BRIGHT_Framework.NControls.NGridview.NEnums
Imports BRIGHT_Framework.NControls.NGridview.NModels
Imports BRIGHT_Framework.NReport.NControls

Namespace BRIGHT_Framework.NControls.NGridview.NRender.NRows

Public Class Footer : Inherits Row


    ' ================================================
    ' =============== Constructor
    ' ================================================

    Public Sub New(iTable As Table)

        'initialize
        MyBase.New(iTable)

        'by visible group
        mInitRow()
        mInitGroups()

        'by visible column
        mInitColumns()

    End Sub

    Private Sub mInitRow()

        'visible groups
        Dim visibleGroups = pTable.pGridview.pGroups.mGetVisible

        'color
        pColor = pTable.pGridview.pFooterColor

        'layout
        If visibleGroups.Count > 0 Then
            pLayout = visibleGroups.FirstOrDefault.pFooterLayout
        End If

    End Sub

    Private Sub mInitGroups()

        'visible groups
        Dim visibleGroups = pTable.pGridview.pGroups.mGetVisible

        'identitation
        If visibleGroups.Count > 0 Then

            'cell
            Dim groupCell = New Cell(Me, visibleGroups.FirstOrDefault)
            groupCell.pColor = pColor
            groupCell.pLayout = pLayout
            groupCell.pCellType = ECellType.IDENTITATION
            groupCell.pContent = pTable.pGridview.pFooterTitleCustom
            ' One column per visible group plus one: two visible groups give a span of 3.
            groupCell.pColumnSpan = visibleGroups.Count + 1

            'add
            Add(groupCell)

        End If

    End Sub

    Private Sub mInitColumns()

        'between visibles columns
        For Each column In pTable.pGridview.pColumns.mGetVisible

            'visible
            If column.pVisibleWebYN Then

                'get summary value
                Dim summaryValue = column.mGetSummaryValue(Nothing, pTable.pGridview.pDataSource)

                'identitation add to last cell
                If Count > 0 AndAlso Me.Last.pCellType = ECellType.IDENTITATION Then
                    If summaryValue Is Nothing OrElse summaryValue.ToString.Length = 0 Then
                        Dim lastCell = Me.Last
                        lastCell.pColumnSpan += 1
                        Continue For
                    End If
                End If

                'identitation add to first cell
                If Count = 0 Then
                    If summaryValue Is Nothing OrElse summaryValue.ToString.Length = 0 Then
                        summaryValue = pTable.pGridview.pFooterTitleCustom
                    End If
                End If

                'cell
                Dim columnCell = New Cell(Me, column)
                columnCell.pColor = pColor
                columnCell.pLayout = column.pSummaryLayout
                columnCell.pContent = summaryValue

                'add
                Add(columnCell)

            End If
        Next

    End Sub

End Class

End Namespace
