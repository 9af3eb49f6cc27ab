' Stand-in for ExcelLibrary (ExcelLibrary.SpreadSheet), which can't be had: keeps the cells that
' the caller sets and writes them to a real .xls (BIFF8) file through NPOI's HSSF workbook.
Imports System.IO
Imports NPOI.HSSF.UserModel
Imports NPOI.SS.UserModel

Namespace SpreadSheet

    Public Enum CellFormatType
        General
        Number
        [Date]
        DateTime
    End Enum

    Public Class CellFormat
        Public Sub New(ByVal iFormatType As CellFormatType, ByVal iFormatString As String)
            FormatType = iFormatType
            FormatString = iFormatString
        End Sub

        Public Property FormatType As CellFormatType
        Public Property FormatString As String
    End Class

    Public Class Cell
        Public Sub New(ByVal iValue As Object)
            Value = iValue
        End Sub

        Public Property Value As Object
        Public Property Format As CellFormat
    End Class

    ''' <summary>
    ''' The cells of one sheet by row and column, and the column widths (in 1/256 of a character).
    ''' </summary>
    Public Class CellCollection
        Private ReadOnly _rows As New SortedDictionary(Of Integer, SortedDictionary(Of Integer, Cell))
        Private ReadOnly _widths As New Dictionary(Of Integer, Integer)

        Default Public Property Item(ByVal iRow As Integer, ByVal iColumn As Integer) As Cell
            Get
                If Not _rows.ContainsKey(iRow) OrElse Not _rows(iRow).ContainsKey(iColumn) Then Me(iRow, iColumn) = New Cell(Nothing)
                Return _rows(iRow)(iColumn)
            End Get
            Set(ByVal value As Cell)
                If Not _rows.ContainsKey(iRow) Then _rows.Add(iRow, New SortedDictionary(Of Integer, Cell))
                _rows(iRow)(iColumn) = value
            End Set
        End Property

        Public Property ColumnWidth(ByVal iColumn As Integer) As Integer
            Get
                Return If(_widths.ContainsKey(iColumn), _widths(iColumn), 0)
            End Get
            Set(ByVal value As Integer)
                _widths(iColumn) = value
            End Set
        End Property

        Friend ReadOnly Property Rows As SortedDictionary(Of Integer, SortedDictionary(Of Integer, Cell))
            Get
                Return _rows
            End Get
        End Property

        Friend ReadOnly Property Widths As Dictionary(Of Integer, Integer)
            Get
                Return _widths
            End Get
        End Property
    End Class

    Public Class Worksheet
        Public Sub New(ByVal iName As String)
            Name = iName
        End Sub

        Public Property Name As String
        Public ReadOnly Property Cells As New CellCollection
    End Class

    Public Class Workbook
        Public ReadOnly Property Worksheets As New List(Of Worksheet)

        Public Sub Save(ByVal iPath As String)
            Dim lWorkbook As New HSSFWorkbook
            Dim lStyles As New Dictionary(Of String, ICellStyle)
            For Each lWorksheet As Worksheet In Worksheets
                Dim lSheet As ISheet = lWorkbook.CreateSheet(lWorksheet.Name)
                For Each lRow In lWorksheet.Cells.Rows
                    Dim lSheetRow As IRow = lSheet.CreateRow(lRow.Key)
                    For Each lCell In lRow.Value
                        Dim lSheetCell As ICell = lSheetRow.CreateCell(lCell.Key)
                        mSetValue(lSheetCell, lCell.Value.Value)
                        If lCell.Value.Format IsNot Nothing Then
                            Dim lFormat As String = lCell.Value.Format.FormatString
                            If Not lStyles.ContainsKey(lFormat) Then
                                lStyles(lFormat) = lWorkbook.CreateCellStyle()
                                lStyles(lFormat).DataFormat = lWorkbook.CreateDataFormat().GetFormat(lFormat)
                            End If
                            lSheetCell.CellStyle = lStyles(lFormat)
                        End If
                    Next
                Next
                For Each lWidth In lWorksheet.Cells.Widths
                    lSheet.SetColumnWidth(lWidth.Key, lWidth.Value)
                Next
            Next
            Using lStream As New FileStream(iPath, FileMode.Create, FileAccess.Write)
                lWorkbook.Write(lStream)
            End Using
        End Sub

        Private Shared Sub mSetValue(ByVal iCell As ICell, ByVal iValue As Object)
            Select Case True
                Case iValue Is Nothing
                Case TypeOf iValue Is Date
                    iCell.SetCellValue(CDate(iValue))
                Case TypeOf iValue Is Boolean
                    iCell.SetCellValue(CBool(iValue))
                Case TypeOf iValue Is String
                    iCell.SetCellValue(CStr(iValue))
                Case IsNumeric(iValue)
                    iCell.SetCellValue(CDbl(iValue))
                Case Else
                    iCell.SetCellValue(iValue.ToString())
            End Select
        End Sub
    End Class

End Namespace
