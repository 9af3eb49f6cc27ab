' Answers the agent's print device list request with every print device in the in-memory
' collection. The request has no fields, so validation is empty, and the Response constructor
' converts each device.
Imports BriroVia.NData.NEnums
Imports BriroVia.NData.NModels
Imports BriroVia.NGeneral.NModels

Namespace NActions.NAgentGetPrintDevices
    Public Class Handler
        Inherits NGeneral.NModels.Handler(Of NModels.Request, NModels.Response)

        Public Sub New(ByVal iIndex As Index)
            MyBase.New(iIndex, ERequestAction.AGENT_GETPRINTDEVICES, True)
        End Sub

        Protected Overloads Overrides Function mGetResponse(iRequest As NGeneral.NModels.Request) As NGeneral.NModels.Response
            Call mValidate(iRequest)

            Dim lPrintDevices As IList(Of NData.NModels.PrintDevice) = mGetPrintDevices()

            Return New NModels.Response(lPrintDevices)
        End Function

        Private Overloads Sub mValidate(ByVal iRequest As NModels.Request)
        End Sub

        Private Overloads Function mGetPrintDevices() As IList(Of NData.NModels.PrintDevice)
            ' No filtering happens here; every device the collection returns goes into the
            ' response.
            Return NApplication.Memory.pCollections.pPrintDevice.mGetAll
        End Function
    End Class
End Namespace
