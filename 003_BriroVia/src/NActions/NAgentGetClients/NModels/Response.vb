Imports BriroVia.NData.NModels
Imports BriroVia.NGeneral.NEnums
Imports System.Runtime.Serialization

Namespace NActions.NAgentGetClients.NModels
    <DataContract(Name:="AgentGetClients_Response")>
    Public Class Response
        Inherits NGeneral.NModels.Response
        Private _clients As List(Of NResponse.Client)

        <DataMember()>
        Public Property pClients As List(Of NResponse.Client)
            Get
                Return _clients
            End Get
            Set(iClients As List(Of NResponse.Client))
                _clients = iClients
            End Set
        End Property

        ''' <summary>
        ''' Unlike the other constructor, this one leaves pClients Nothing, so code that builds an
        ''' instance this way must not assume a list.
        ''' </summary>
        Public Sub New()
        End Sub

        Public Sub New(ByVal iClients As IList(Of Client))
            MyBase.New(EResponseState.OK)
            _clients = New List(Of NResponse.Client)

            ' Each client becomes one item, in input order: three clients in give three items out,
            ' and an empty list gives an empty pClients.
            For Each lItem As Client In iClients
                Dim lClient As New NResponse.Client

                lClient.pGuid = lItem.pGuid
                lClient.pProduct = lItem.pProduct
                lClient.pVersion = lItem.pVersion
                lClient.pDealer = lItem.pDealer
                lClient.pLicense = lItem.pLicense
                lClient.pLastRequest = lItem.pLastRequest

                _clients.Add(lClient)
            Next
        End Sub

    End Class
End Namespace
