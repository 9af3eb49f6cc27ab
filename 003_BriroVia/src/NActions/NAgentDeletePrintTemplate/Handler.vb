' Handles the agent request that removes one print template. The handler requires a template guid,
' finds the template in the in-memory print template collection, deletes it and answers OK. A
' missing guid, an unknown guid and a failed delete each raise an exception before the response is
' built, so reaching the return means the template was found and removed.
Imports BriroVia.NData.NEnums
Imports BriroVia.NData.NModels
Imports BriroVia.NGeneral.NModels

Namespace NActions.NAgentDeletePrintTemplate
    Public Class Handler
        Inherits NGeneral.NModels.Handler(Of NModels.Request, NModels.Response)

        Public Sub New(ByVal iIndex As Index)
            MyBase.New(iIndex, ERequestAction.AGENT_DELETEPRINTTEMPLATE, True)
        End Sub

        Protected Overloads Overrides Function mGetResponse(iRequest As NGeneral.NModels.Request) As NGeneral.NModels.Response
            Call mValidate(iRequest)

            Dim lItem As NData.NModels.PrintTemplate = mGet(iRequest)

            Call mDelete(lItem)

            Return New NModels.Response(NGeneral.NEnums.EResponseState.OK)
        End Function

        Private Overloads Sub mValidate(ByVal iRequest As NModels.Request)
            ' Only Nothing is rejected; an empty string is passed on to the lookup.
            If iRequest.pPrintTemplateGuid Is Nothing Then Throw New Exception("PrintTemplateGuid is required")
        End Sub

        Private Overloads Function mGet(ByVal iRequest As NModels.Request) As NData.NModels.PrintTemplate
            Dim lItem As NData.NModels.PrintTemplate = NApplication.Memory.pCollections.pPrintTemplate.mGet(iRequest.pPrintTemplateGuid)
            If lItem Is Nothing Then Throw New Exception("No printTemplate found with guid '" & iRequest.pPrintTemplateGuid & "'.")

            Return lItem
        End Function

        Private Overloads Sub mDelete(ByVal iItem As NData.NModels.PrintTemplate)
            ' A False result from the collection becomes an exception, so no OK response is sent
            ' after a failed delete.
            If Not NApplication.Memory.pCollections.pPrintTemplate.mDelete(iItem) Then
                Throw New Exception("Failed deleting item")
            End If
        End Sub
    End Class
End Namespace
