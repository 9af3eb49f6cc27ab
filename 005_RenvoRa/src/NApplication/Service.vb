' Reports whether a named Windows service is running as a three-state result, logging any lookup
' failure.
Imports BRIGHT_Framework_Lib_Log
Imports BRIGHT_Framework_Lib_Log.NEnums
Imports System.ServiceProcess

Namespace NApplication
Public Class Service

#Region "Public"

    Public Shared Function mIsRunning(ByVal iName As String) As Boolean?
        Try
            ' Looks at every installed service and takes the first whose ServiceName equals iName;
            ' display names are not compared.
            Dim iService As ServiceController = (From q As ServiceController In ServiceController.GetServices
                                                 Where q.ServiceName = iName
                                                 Select q).FirstOrDefault
            ' With no match, the function ends without a Return and yields Nothing, the same as
            ' after a logged exception.
            If iService IsNot Nothing Then
                Return (iService.Status = ServiceControllerStatus.Running)
            End If
        Catch ex As Exception
            Log.mWrite(EState.Error, ex)
        End Try
    End Function

#End Region

#Region "Private"

#End Region

End Class
End Namespace
