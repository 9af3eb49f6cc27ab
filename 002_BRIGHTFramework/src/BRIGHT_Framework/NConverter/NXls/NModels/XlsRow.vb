' One worksheet row holding its XlsCell list in column order and a link back to its XlsWorksheet,
' from which both its pIndex and its header lookups are taken.
Namespace BRIGHT_Framework.NConverter.NXls.NModels
    Public Class XlsRow

#Region "Atributtes"

        Private _worksheet As XlsWorksheet
        Private _cells As IList(Of XlsCell)

#End Region

#Region "Properties"

        Public Property pWorksheet As XlsWorksheet
            Get
                Return _worksheet
            End Get
            Set(value As XlsWorksheet)
                _worksheet = value
            End Set
        End Property

        Public Property pCells As IList(Of XlsCell)
            Get
                Return _cells
            End Get
            Set(value As IList(Of XlsCell))
                _cells = value
            End Set
        End Property

        Public ReadOnly Property pIndex As Integer
            Get
                Return _worksheet.pRows.IndexOf(Me)
            End Get
        End Property

#End Region

#Region "Contructor"

        Public Sub New(ByVal iWorksheet As XlsWorksheet)
            _cells = New List(Of XlsCell)
            _worksheet = iWorksheet
        End Sub

#End Region

#Region "Metodos"

        ''' <summary>
        ''' Looks up the column by header text through the worksheet's first row, then reads the
        ''' cell at that position; with headers "Id","Name", mGet("name") returns this row's second
        ''' cell content, and Nothing if no header matches.
        ''' </summary>
        Public Function mGet(ByVal iColumn As String) As Object
            Dim vResult As Object = Nothing

            Dim vIndex As Integer = _worksheet.mGetColumnIndex(iColumn)
            If vIndex >= 0 Then vResult = pCells(vIndex).pContent

            'Return
            Return vResult
        End Function

#End Region

    End Class
End Namespace
