' Builds the table's single header row, which has no parent row. Cells are added in a fixed order:
' first the row color and layout are set, then a leading blank cell plus group title cells are
' added, then one cell per visible column header. Both group and column header cells may span
' several slots, so the header lines up with the record and group rows below it.
Option Strict On
Namespace BRIGHT_Framework.NControls.NGridview.NRender.NRows
    Public Class Header
        Inherits Row
        '
        Public Sub New(iTable As Table)
            MyBase.New(iTable, Nothing)
            '
            mInit()
        End Sub
        '
        Private Sub mInit()
            mInitRow()
            '
            mInitGroups()
            '
            mInitColumns()
        End Sub
        '
        Private Sub mInitRow()

            ' The row layout comes from the first visible group's header layout; with no visible
            ' groups it is left unchanged here.
            Dim vGroups = pTable.pGridview.pGroups.mGetVisible()
            '
            pColor = pTable.pGridview.pHeaderColor
            '
            If vGroups.Count > 0 Then pLayout = vGroups.First.pHeaderLayout
        End Sub
        '
        Private Sub mInitGroups()
            Dim vGroups = pTable.pGridview.pGroups.mGetVisible()
            Dim vLastGroupCell As Cell
            '
            If vGroups.Count > 0 Then
                'first cell
                Dim vFirstGroupCell As New Cell(Me, vGroups.First)
                '-------
                vFirstGroupCell.pColor = pColor
                vFirstGroupCell.pLayout = pLayout
                ' This blank cell lines up with the extra indentation cell that record rows put
                ' before their group cells.
                vFirstGroupCell.pContent = "&nbsp;"
                Me.Add(vFirstGroupCell)
                '-------
                vLastGroupCell = vFirstGroupCell
                '
                For Each vGroup In vGroups
                    ' A group without a custom title gets no cell of its own, and the previous
                    ' cell widens by one instead. With groups A untitled, B titled and C untitled,
                    ' the blank leading cell widens for A and B's cell widens for C.
                    If vGroup.pHeaderTitleCustom Is Nothing OrElse vGroup.pHeaderTitleCustom.Length = 0 Then
                        vLastGroupCell.pColumnSpan += 1
                    Else
                        'group cell
                        Dim vCell As New Cell(Me, vGroup)
                        '-------
                        vCell.pColor = pColor
                        vCell.pLayout = vGroup.pHeaderLayout
                        vCell.pContent = vGroup.pHeaderTitleCustom
                        Me.Add(vCell)
                        '-------
                        vLastGroupCell = vCell
                    End If
                Next
            End If
        End Sub
        '
        Private Sub mInitColumns()
            Dim vColumnSpan As Integer = 1
            Dim vLastColumnCell As Cell = Nothing
            '
            For Each vColumn In pTable.pGridview.pColumns.mGetVisible()
                ' A header span above 1 covers the following columns. With a span of 3, the next
                ' two columns are skipped as the counter falls to 1, and the column after them
                ' gets its own cell again.
                If vColumnSpan > 1 Then
                    vColumnSpan -= 1
                    If vLastColumnCell Is Nothing Then Continue For
                Else
                    Dim vCell As New Cell(Me, vColumn)
                    '-------
                    vCell.pColor = pColor
                    vCell.pLayout = vColumn.pHeaderLayout
                    vCell.pContent = vColumn.mGetHeaderValue
                    If vColumn.pHeaderColumnSpan > 1 Then
                        vCell.pColumnSpan = vColumn.pHeaderColumnSpan
                        vColumnSpan = vColumn.pHeaderColumnSpan
                    End If
                    Me.Add(vCell)
                    '-------
                    vLastColumnCell = vCell
                End If
            Next
        End Sub
    End Class
End Namespace
