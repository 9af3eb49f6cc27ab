' Creates or updates a stored print template from an agent request. mGetResponse runs the steps in
' a fixed order: validate, fetch the existing template by guid or start a new one, copy the
' request values onto it, then save it through the in-memory print template collection. Each
' failure is thrown as an exception, so mGetResponse itself only ever returns an OK response.
Namespace NActions.NAgentSavePrintTemplate

    Public Class Handler
        Inherits NGeneral.NModels.Handler(Of NModels.Request, NModels.Response)

        'Constructor
        '----------------------------------

        Public Sub New(ByVal iIndex As Index)
            MyBase.New(iIndex, NData.NEnums.ERequestAction.AGENT_SAVEPRINTTEMPLATE, True)

        End Sub


        'General
        '----------------------------------

        Protected Overrides Function mGetResponse(iRequest As NGeneral.NModels.Request) As NGeneral.NModels.Response

            'Validate request
            mValidate(iRequest)

            'Get else new
            Dim lItem As NData.NModels.PrintTemplate = mGet(iRequest)

            'Update
            mUpdate(lItem, iRequest)

            'Save
            mSave(lItem)

            'Return
            Return New NModels.Response(NGeneral.NEnums.EResponseState.OK)

        End Function

        Private Sub mValidate(iRequest As NModels.Request)

        End Sub
        ''' <summary>
        ''' A Nothing guid means "create": a fresh PrintTemplate is returned. A non-Nothing guid,
        ''' including an empty string, must match a stored template or an exception is thrown, so an
        ''' unknown guid never becomes a new item.
        ''' </summary>
        Private Function mGet(ByVal iRequest As NModels.Request) As NData.NModels.PrintTemplate

            Dim lResponse As NData.NModels.PrintTemplate = Nothing

            'Guid
            If iRequest.pGuid IsNot Nothing Then

                'Get
                lResponse = BriroVia.NApplication.Memory.pCollections.pPrintTemplate.mGet(iRequest.pGuid)

                'Validate
                If lResponse Is Nothing Then
                    Throw New Exception("Print device not found with guid '" & iRequest.pGuid & "'.")
                End If

            End If

            'Check
            If lResponse Is Nothing Then
                lResponse = New NData.NModels.PrintTemplate
            End If

            'Return
            Return lResponse

        End Function
        ''' <summary>
        ''' Both fields are overwritten unconditionally, so a Nothing description or template in the
        ''' request clears the stored value.
        ''' </summary>
        Private Sub mUpdate(iItem As NData.NModels.PrintTemplate, iRequest As NModels.Request)

            'Values
            iItem.pDescription = iRequest.pDescription
            iItem.pTemplate = iRequest.pTemplate

        End Sub
        ''' <summary>
        ''' The collection reports failure as False; turning it into an exception stops mGetResponse
        ''' before it builds the OK response.
        ''' </summary>
        Private Sub mSave(iItem As NData.NModels.PrintTemplate)

            'Save
            If BriroVia.NApplication.Memory.pCollections.pPrintTemplate.mSave(iItem) = False Then
                Throw New Exception("Failed saving item")
            End If

        End Sub

    End Class

End Namespace
