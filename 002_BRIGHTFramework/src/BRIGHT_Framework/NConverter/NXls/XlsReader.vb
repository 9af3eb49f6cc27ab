' Loads a workbook into the XlsDocument model: each sheet the ACE OLE DB provider lists becomes an
' XlsWorksheet, each data-reader row an XlsRow and each field an XlsCell, all linked to their
' parents. HDR=NO keeps the first row as an ordinary row, which XlsWorksheet.mGetColumnIndex then
' treats as the header.
Imports BRIGHT_Framework.NConverter.NXls.NModels
Imports System.IO
Imports System.Data.OleDb

Namespace BRIGHT_Framework.NConverter.NXls
    Public Class XlsReader

#Region "Methods"

        Public Shared Function mLoad(ByVal iPath As String) As XlsDocument
            Dim vResult As New XlsDocument
            vResult.pName = Path.GetFileName(iPath)

            'Propiedades para lectura
            Dim vSb As String = ""
            vSb += "Provider=Microsoft.ACE.OLEDB.12.0;"
            vSb += "Data Source=" & iPath & ";"
            vSb += "Extended Properties='Excel 12.0;HDR=NO;IMEX=1;'"

            Using vConn As New OleDbConnection(vSb)
                vConn.Open()

                Dim vTable As DataTable = vConn.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, Nothing)
                For Each vWork As DataRow In vTable.Rows
                    Dim vWorksheet As New XlsWorksheet(vResult)
                    vWorksheet.pName = vWork("TABLE_NAME")
                    vResult.pWorksheets.Add(vWorksheet)
                    ' Display name only: surrounding quotes and then a trailing $ are stripped,
                    ' e.g. 'My Sheet$' becomes My Sheet, while the query below still uses the raw
                    ' TABLE_NAME.
                    If vWorksheet.pName.StartsWith("'") AndAlso vWorksheet.pName.EndsWith("'") Then vWorksheet.pName = vWorksheet.pName.Substring(1, vWorksheet.pName.Length - 2)
                    If vWorksheet.pName.EndsWith("$") Then vWorksheet.pName = vWorksheet.pName.Substring(0, vWorksheet.pName.Length - 1)

                    Dim vCMD As OleDbCommand = vConn.CreateCommand
                    vCMD.CommandText = "SELECT * FROM [" & vWork("TABLE_NAME") & "]"

                    Using vDR As OleDbDataReader = vCMD.ExecuteReader
                        Do While vDR.Read
                            Dim vRow As New XlsRow(vWorksheet)
                            vWorksheet.pRows.Add(vRow)
                            For i As Integer = 0 To vDR.VisibleFieldCount - 1
                                Dim vCell As New XlsCell(vRow)
                                vRow.pCells.Add(vCell)
                                Dim vContent As Object = vDR.GetValue(i)
                                ' Every field gets a cell even when null, leaving pContent as
                                ' Nothing, so cell positions always match column ordinals.
                                If vContent IsNot DBNull.Value Then vCell.pContent = vContent
                            Next
                        Loop
                    End Using
                Next

                vConn.Close()
            End Using

            'Retorno
            Return vResult
        End Function

#End Region
    End Class
End Namespace
