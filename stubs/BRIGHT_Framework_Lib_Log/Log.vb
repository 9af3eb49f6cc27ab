' Stand-in for the maker's logging library (BRIGHT_Framework_Lib_Log), which can't be had:
' each call appends one dated line to Log.txt beside the program.
Imports System.IO

Public Class Log

    Private Shared ReadOnly _lock As New Object

    Public Shared Sub mWrite(ByVal iState As NEnums.EState, ByVal iException As Exception)
        mWrite(iState, If(iException Is Nothing, String.Empty, iException.ToString()))
    End Sub

    Public Shared Sub mWrite(ByVal iState As NEnums.EState, ByVal iMessage As String)
        SyncLock _lock
            Try
                File.AppendAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Log.txt"),
                                   String.Format("{0:yyyy-MM-dd HH:mm:ss} [{1}] {2}{3}", DateTime.Now, iState, iMessage, Environment.NewLine))
            Catch
                'Logging never stops the caller.
            End Try
        End SyncLock
    End Sub

End Class
