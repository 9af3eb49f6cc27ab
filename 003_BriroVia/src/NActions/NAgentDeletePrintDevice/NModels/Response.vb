' Response contract for deleting a print device; it adds no fields and passes the state, an
' optional code and an optional message to the base response.
Imports BriroVia.NGeneral.NEnums
Imports System.Runtime.Serialization

Namespace NActions.NAgentDeletePrintDevice.NModels
    <DataContract(Name:="AgentDeletePrintDevice_Response")>
    Public Class Response
        Inherits NGeneral.NModels.Response

        Public Sub New()
        End Sub

        Public Sub New(ByVal iState As EResponseState, Optional ByVal iCode As String = Nothing,
        Optional ByVal iMessage As String = Nothing)
            MyBase.New(iState, iCode, iMessage)
        End Sub
    End Class
End Namespace
