' Request contract for the print device list action; it carries nothing beyond the base request.
Imports System.Runtime.Serialization

Namespace NActions.NAgentGetPrintDevices.NModels
    <DataContract(Name:="AgentGetPrintDevices_Request")>
    Public Class Request
        Inherits NGeneral.NModels.Request

        Public Sub New()
        End Sub
    End Class
End Namespace
