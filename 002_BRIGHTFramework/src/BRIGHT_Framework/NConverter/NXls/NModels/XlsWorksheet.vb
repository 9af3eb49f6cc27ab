' One sheet of an XlsDocument holding its rows in read order. Row 0 doubles as the header row:
' mGetColumnIndex finds a column by that row's text, and mGet and XlsRow.mGet use the result to
' read cells by header name.
Namespace BRIGHT_Framework.NConverter.NXls.NModels
    Public Class XlsWorksheet

#Region "Atributos"

        Private _document As XlsDocument
        Private _name As String
        Private _rows As IList(Of XlsRow)

#End Region

#Region "Propiedades"
        Public Property pDocument As XlsDocument
            Get
                Return _document
            End Get
            Set(value As XlsDocument)
                _document = value
            End Set
        End Property

        Public Property pName As String
            Get
                Return _name
            End Get
            Set(value As String)
                _name = value
            End Set
        End Property

        Public Property pRows As IList(Of XlsRow)
            Get
                Return _rows
            End Get
            Set(value As IList(Of XlsRow))
                _rows = value
            End Set
        End Property

        Public ReadOnly Property pIndex As Integer
            Get
                Return _document.pWorksheets.IndexOf(Me)
            End Get
        End Property

#End Region

#Region "Constructor"

        Public Sub New(ByVal iDocument As XlsDocument)
            _rows = New List(Of XlsRow)
            _document = iDocument
        End Sub

#End Region

#Region "Methods"

        Public Function mGet(ByVal iRow As Integer, ByVal iColumn As String) As Object
            Dim vResult As Object = Nothing
            ' iRow indexes pRows directly, so 0 is the header row itself and the first data row is
            ' 1; an unknown header returns Nothing rather than an error.
            Dim vColumn As Integer = mGetColumnIndex(iColumn)
            If (vColumn >= 0) Then vResult = pRows(iRow).pCells(vColumn).pContent
            Return vResult
        End Function

        Public Function mGetColumnIndex(ByVal iColumn As String) As Integer
            Dim vResult As Integer = -1
            Dim vRow As XlsRow = pRows.FirstOrDefault
            If vRow IsNot Nothing Then
                ' Header match is culture-invariant and case-insensitive on CStr of each cell,
                ' where empty cells give an empty string; ordering by pIndex takes the leftmost
                ' duplicate, and with no match IndexOf of Nothing leaves -1.
                Dim vCell As XlsCell = vRow.pCells.Where(Function(q) String.Equals(CStr(q.pContent), iColumn, StringComparison.InvariantCultureIgnoreCase)).OrderBy(Function(q) q.pIndex).Select(Function(q) q).FirstOrDefault
                vResult = vRow.pCells.IndexOf(vCell)
            End If
            Return vResult
        End Function

#End Region
    End Class
End Namespace
