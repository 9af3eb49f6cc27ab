' One cell of an XlsRow: pContent holds the raw value read from the sheet, or Nothing for an empty
' cell, and pRow links back to the owning row.
Namespace BRIGHT_Framework.NConverter.NXls.NModels
    Public Class XlsCell

#Region "Atributtes"

        Private _row As XlsRow
        Private _content As Object

#End Region

#Region "Properties"

        Public Property pRow As XlsRow
            Get
                Return _row
            End Get
            Set(value As XlsRow)
                _row = value
            End Set
        End Property

        Public Property pContent As Object
            Get
                Return _content
            End Get
            Set(value As Object)
                _content = value
            End Set
        End Property

        ''' <summary>
        ''' Found by a linear IndexOf on the owning row's pCells, so it is -1 for a cell not yet
        ''' added to that list.
        ''' </summary>
        Public ReadOnly Property pIndex As Integer
            Get
                Return _row.pCells.IndexOf(Me)
            End Get
        End Property

#End Region

#Region "Contructor"

        Public Sub New(ByVal iRow As XlsRow)
            _row = iRow
        End Sub

#End Region

    End Class
End Namespace
