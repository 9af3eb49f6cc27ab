' Builds the print-job response from the job's completion flag. A completed job gives OK;
' otherwise the state is FAILED with code 00001 and a fixed message.
Imports System.Runtime.Serialization

Namespace NActions.NPrintJob.NModels
<DataContract(Name:="PrintJob_Response")>
Public Class Response
    Inherits NGeneral.NModels.Response
    Public Sub New()
        MyBase.New()
    End Sub
    ''' <summary>
    ''' The job is dereferenced at once, so it must not be Nothing.
    ''' </summary>
    Public Sub New(iPrintJob As NData.NModels.PrintJob)
        If (iPrintJob.pCompleted) Then
            MyBase.pState = NGeneral.NEnums.EResponseState.OK
        Else
            MyBase.pState = NGeneral.NEnums.EResponseState.FAILED
            MyBase.pCode = "00001"
            MyBase.pMessage = "Failed sending print job"
        End If
    End Sub
End Class
End Namespace
