' Builds one grid row for a single data object, optionally nested under a group row. It sets the
' record color and the first visible column's record layout. It then adds a leading indentation
' cell, one blank cell per visible group and one value cell per visible column, attaching the
' object to each cell.
Option Strict On
Namespace BRIGHT_Framework.NControls.NGridview.NRender.NRows
    Public Class Record
        Inherits Row
        '
        Private _object As Object
        '
        Public Sub New(iTable As Table, iObject As Object, Optional iParentRow As Row = Nothing)
            MyBase.New(iTable, iParentRow)
            'constructor
            _object = iObject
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

            Dim vColumns = pTable.pGridview.pColumns.mGetVisible()
            '
            pColor = pTable.pGridview.pRecordColor
            '
            If vColumns.Count > 0 Then pLayout = vColumns.First.pRecordLayout
        End Sub
        '
        Private Sub mInitGroups()
            ' One indentation cell plus one cell per group gives G+1 leading cells, the same width
            ' that group rows fill with indentation, title and caption cells, so the columns line
            ' up below the header.
            Dim vGroups = pTable.pGridview.pGroups.mGetVisible()
            '
            If vGroups.Count > 0 Then
                'first cell
                Dim vFirstGroupCell As New Cell(Me, vGroups.First)
                '-------
                vFirstGroupCell.pColor = pColor
                vFirstGroupCell.pLayout = pLayout
                vFirstGroupCell.pCellType = NEnums.ECellType.IDENTITATION
                vFirstGroupCell.pObject = _object
                Me.Add(vFirstGroupCell)
                '-------
                For Each vGroup In vGroups
                    Dim vCell As New Cell(Me, vGroup)
                    vCell.pColor = pColor
                    vCell.pLayout = pLayout
                    vCell.pObject = _object
                    Me.Add(vCell)
                Next
            End If
        End Sub
        '
        Private Sub mInitColumns()
            For Each vColumn In pTable.pGridview.pColumns.mGetVisible()
                Dim vCell As New Cell(Me, vColumn)
                vCell.pColor = pColor
                vCell.pLayout = vColumn.pRecordLayout
                ' Each column derives the value it shows from this object.
                vCell.pContent = vColumn.mGetRecordVisibleValue(_object)
                vCell.pObject = _object
                Me.Add(vCell)
            Next
        End Sub
        '
        Public ReadOnly Property pObject As Object
            Get
                Return _object
            End Get
        End Property
    End Class
End Namespace
