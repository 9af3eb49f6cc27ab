' Answers the agent's print template list request with every template in the in-memory print
' template collection. The request has no fields, so validation is empty, and the Response
' constructor converts each template.
Imports BriroVia.NData.NEnums
Imports BriroVia.NData.NModels
Imports BriroVia.NGeneral.NModels

Namespace NActions.NAgentGetPrintTemplates
    Public Class Handler
        Inherits NGeneral.NModels.Handler(Of NModels.Request, NModels.Response)

        Public Sub New(ByVal iIndex As Index)
            MyBase.New(iIndex, ERequestAction.AGENT_GETPRINTTEMPLATES, True)
        End Sub

        Protected Overloads Overrides Function mGetResponse(iRequest As NGeneral.NModels.Request) As NGeneral.NModels.Response
            Call mValidate(iRequest)

            Dim lPrintTemplates As IList(Of NData.NModels.PrintTemplate) = mGetPrintTemplates()

            Return New NModels.Response(lPrintTemplates)
        End Function

        Private Overloads Sub mValidate(ByVal iRequest As NModels.Request)
        End Sub

        Private Overloads Function mGetPrintTemplates() As IList(Of NData.NModels.PrintTemplate)
            ' No filtering happens here; every template the collection returns goes into the
            ' response.
            Return NApplication.Memory.pCollections.pPrintTemplate.mGetAll
        End Function
    End Class
End Namespace
