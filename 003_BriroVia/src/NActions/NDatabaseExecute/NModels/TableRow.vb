' Carries one table row as an array of name and value cells, used by both the upload request and
' the read response.
Imports System.Runtime.Serialization

Namespace NActions.NDatabaseExecute.NModels
    <DataContract(Name:="TableRow")>
    Public Class TableRow
        Public Sub New()

        End Sub

#Region "Properties"
        <DataMember()>
        Public Property pTableCells As STableCell()

        <DataContract(Name:="TableCell")>
        Public Structure STableCell
#Region "Properties"
            <DataMember()>
            Public Name As String

            <DataMember()>
            Public Value As Object
#End Region
        End Structure
#End Region
    End Class
End Namespace
