' Answers an availability check with an OK response, ignoring the request content. It derives from
' the general Handler, not FileHandler.
Imports BriroVia.NActions.NIsAvailable.NModels
Imports BriroVia.NData.NEnums
Imports BriroVia.NGeneral.NEnums
Imports BriroVia.NGeneral.NModels

Namespace NActions.NIsAvailable
    Public Class Handler
        Inherits NGeneral.NModels.Handler(Of NIsAvailable.NModels.Request, NIsAvailable.NModels.Response)
        Public Sub New(iIndex As Index)
            MyBase.New(iIndex, ERequestAction.IS_AVAILABLE, False)

        End Sub


        Protected Overrides Function mGetResponse(iRequest As NGeneral.NModels.Request) As NGeneral.NModels.Response
            Return mCreateResponse()
        End Function

        ''' <summary>
        ''' Builds the OK response with an object initializer that sets pState. It is Public, so it
        ''' can be called without going through mGetResponse.
        ''' </summary>
        Public Function mCreateResponse() As NIsAvailable.NModels.Response
            Dim response = New NIsAvailable.NModels.Response With {
                .pState = EResponseState.OK
            }

            Return response
        End Function
    End Class
End Namespace
