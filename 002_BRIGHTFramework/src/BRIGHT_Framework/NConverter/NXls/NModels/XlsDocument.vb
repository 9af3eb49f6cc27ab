' Root of the in-memory workbook model: a named list of XlsWorksheet objects, started empty by the
' constructor. A worksheet's pIndex is its position in this list, so reordering or replacing
' pWorksheets changes those indexes.
Namespace BRIGHT_Framework.NConverter.NXls.NModels
    Public Class XlsDocument

#Region "Attributes"

        Private _name As String
        Private _worksheets As IList(Of XlsWorksheet)

#End Region

#Region "Properties"

        Public Property pName As String
            Get
                Return _name
            End Get
            Set(value As String)
                _name = value
            End Set
        End Property

        Public Property pWorksheets As IList(Of XlsWorksheet)
            Get
                Return _worksheets
            End Get
            Set(value As IList(Of XlsWorksheet))
                _worksheets = value
            End Set
        End Property

#End Region

#Region "Contructor"

        Public Sub New()
            _worksheets = New List(Of XlsWorksheet)
        End Sub

#End Region

    End Class
End Namespace
