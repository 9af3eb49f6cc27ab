' Request contract for the print template list action; it carries nothing beyond the base request.
Imports System.Runtime.Serialization

Namespace NActions.NAgentGetPrintTemplates.NModels
    <DataContract(Name:="AgentGetPrintTemplates_Request")>
    Public Class Request
        Inherits NGeneral.NModels.Request

        Public Sub New()
        End Sub
    End Class
End Namespace
