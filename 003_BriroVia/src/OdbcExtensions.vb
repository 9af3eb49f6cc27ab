Imports System.Data.Odbc
Imports System.Text
Imports BRIGHT_Framework_Lib_Log
Public Module OdbcExtensions
    ''' <summary>
    ''' Same as OdbcCommand.CommandText but returns the equivalent query rather than parametized query. By default the CommandText only returns the parametized
    ''' query.
    ''' </summary>
    ''' <param name="iCommand"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.Runtime.CompilerServices.Extension> _
    Public Function GetPreparedSql(iCommand As OdbcCommand) As String
        ' Rebuilds the statement for display by putting each parameter value where its '?' was,
        ' the n-th '?' taking Parameters(n). Example: "A = ? AND B = ?" with AnsiString "x" and
        ' Int32 5 gives "A =  'x' AND B =  5".
        Dim _SqlPrepared As String = Nothing
        Try
            Dim lSplit As String() = iCommand.CommandText.Split(New Char() {"?"c}, StringSplitOptions.RemoveEmptyEntries)
            Dim lBuilder As New StringBuilder()
            For iIndex As Integer = 0 To lSplit.Length - 1
                lBuilder.Append(lSplit(iIndex))
                If iCommand.Parameters.Count > iIndex Then
                    lBuilder.Append(" ")
                    Dim lParameter As OdbcParameter = iCommand.Parameters(iIndex)
                    ' DBNull becomes NULL. String and date values get quotes and Boolean becomes 1
                    ' or 0; any other value is appended as its text.
                    If lParameter.Value Is DBNull.Value Then
                        lBuilder.Append("NULL")
                    End If
                    If lParameter.Value IsNot DBNull.Value Then
                        Select Case lParameter.DbType
                            Case DbType.AnsiString, DbType.AnsiStringFixedLength, DbType.String, DbType.StringFixedLength,
                                 DbType.Date, DbType.DateTime, DbType.DateTime2, DbType.DateTimeOffset, DbType.Time
                                lBuilder.AppendFormat("'{0}'", lParameter.Value)
                            Case DbType.Boolean
                                lBuilder.Append(If(Convert.ToBoolean(lParameter.Value), "1", "0"))
                            Case Else
                                lBuilder.Append(lParameter.Value)
                        End Select
                    End If
                End If
            Next
            _SqlPrepared = lBuilder.ToString()
        Catch ex As Exception
            ' On any failure the raw CommandText is returned and the error is logged. A Nothing
            ' command yields Nothing.
            If iCommand IsNot Nothing Then
                _SqlPrepared = iCommand.CommandText
            End If
            Log.mWrite(NEnums.EState.Error, ex)
        End Try
        Return _SqlPrepared
    End Function
End Module
