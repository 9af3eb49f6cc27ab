' Request contract for the database list action; it carries nothing beyond the base request.
Imports System.Runtime.Serialization

Namespace NActions.NAgentGetDatabases.NModels
    <DataContract(Name:="AgentGetDatabases_Request")>
    Public Class Request
        Inherits NGeneral.NModels.Request

        Public Sub New()
        End Sub
    End Class
End Namespace
