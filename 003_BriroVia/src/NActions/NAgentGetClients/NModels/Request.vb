' Request contract for the client list action; it carries nothing beyond the base request.
Imports System.Runtime.Serialization

Namespace NActions.NAgentGetClients.NModels
    <DataContract(Name:="AgentGetClients_Request")>
    Public Class Request
        Inherits NGeneral.NModels.Request

        Public Sub New()
        End Sub
    End Class
End Namespace
