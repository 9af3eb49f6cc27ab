' Answers the agent's client list request with every client held in the in-memory client
' collection. The request has no fields, so validation is empty, and the Response constructor
' copies each client into its serializable form.
Imports BriroVia.NData.NEnums
Imports BriroVia.NData.NModels
Imports BriroVia.NGeneral.NModels

Namespace NActions.NAgentGetClients
    Public Class Handler
        Inherits NGeneral.NModels.Handler(Of NModels.Request, NModels.Response)

        Public Sub New(ByVal iIndex As Index)
            MyBase.New(iIndex, ERequestAction.AGENT_GETCLIENTS, True)
        End Sub

        Protected Overloads Overrides Function mGetResponse(iRequest As NGeneral.NModels.Request) As NGeneral.NModels.Response
            Call mValidate(iRequest)

            Dim lClients As IList(Of NData.NModels.Client) = mGetClients()

            Return New NModels.Response(lClients)
        End Function

        Private Overloads Sub mValidate(ByVal iRequest As NModels.Request)
        End Sub

        Private Overloads Function mGetClients() As IList(Of NData.NModels.Client)
            ' The list is passed on exactly as the collection returns it; any copying happens in
            ' the Response constructor.
            Return NApplication.Memory.pCollections.pClient.mGetAll
        End Function
    End Class
End Namespace
