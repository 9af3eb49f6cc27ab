' Converter that dumps every sheet of an Excel workbook as tab-separated text through the ACE OLE
' DB provider, with HDR=NO so the first row is read as data like any other.
Imports BRIGHT_Framework.NConverter
Imports System.Data.OleDb

Namespace BRIGHT_Framework.NConverter.NXls
    Public Class Xls
        Inherits Converter

#Region "Contructor"

        Public Sub New(ByVal iFilePath As String)
            MyBase.New(iFilePath)

        End Sub

#End Region

#Region "Methods"

        Protected Overrides Function mGetContent() As String
            Dim vText As String = ""

            'Propiedades para lectura
            Dim vSb As String = ""
            vSb += "Provider=Microsoft.ACE.OLEDB.12.0;"
            vSb += "Data Source=" & pFile & ";"
            vSb += "Extended Properties='Excel 8.0;HDR=NO';"

            Dim vConn As New OleDbConnection(vSb)
            vConn.Open()
            Try

                ' Each schema row is one table or sheet; column 2 of the Tables schema is
                ' TABLE_NAME, which the query places inside brackets.
                Dim vTable As DataTable = vConn.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, Nothing)
                For Each vWork As Object In vTable.Rows
                    Dim vCMD As OleDbCommand = vConn.CreateCommand
                    vCMD.CommandText = "SELECT * FROM [" & vWork(2) & "]"
                    Using vDR As OleDbDataReader = vCMD.ExecuteReader
                        Do While vDR.Read
                            Dim vRow As String = ""
                            For i As Integer = 0 To vDR.VisibleFieldCount - 1
                                Dim vCol As Object = vDR(i)
                                ' Each non-null field is followed by a tab and null fields are
                                ' left out entirely, so a row ("A", null, 3) gives "A", TAB, "3",
                                ' TAB, CRLF, and an all-null row adds nothing.
                                If vCol IsNot DBNull.Value Then vRow &= vCol & vbTab
                            Next
                            If vRow.Length > 0 Then vText += vRow & vbCrLf
                        Loop
                    End Using
                Next

            Finally
                ' Open sits outside the Try, so only an opened connection reaches this Close.
                vConn.Close()
            End Try

            Return vText
        End Function

#End Region
    End Class
End Namespace
