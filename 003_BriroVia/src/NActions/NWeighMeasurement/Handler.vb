' Returns the current measurement of a weigh device. The handler validates the device identifier,
' checks that the device exists and stamps its pLastRequest with the current time. It then fetches
' the measurement by device identifier and wraps it in a response. The response, not the handler,
' decides whether the measurement is fresh enough.
Namespace NActions.NWeighMeasurement
Public Class Handler
    Inherits NGeneral.NModels.FileHandler(Of NModels.Request, NModels.Response)
    Public Sub New(iIndex As Index)
        ' The base receives the WEIGH_MEASUREMENT action with no third argument, like the
        ' print-job handler.
        MyBase.New(iIndex, NData.NEnums.ERequestAction.WEIGH_MEASUREMENT)
    End Sub

    '-------------------------------------------------------------------------------------------------------------------------------------------------------------------------------
    Protected Overrides Function mGetResponse(iRequest As NGeneral.NModels.Request) As NGeneral.NModels.Response
        mValidate(iRequest)
        ' The returned device is discarded. The call is kept for its existence check and
        ' timestamp, and removing it would let unknown identifiers reach mGetByDevice.
        mGetDevice(iRequest)
        Dim lWeighMeasure As NData.NModels.WeighMeasurement = mGet(iRequest)
        Return New NModels.Response(lWeighMeasure)
    End Function

    '-------------------------------------------------------------------------------------------------------------------------------------------------------------------------------
    Private Sub mValidate(iRequest As NModels.Request)
        mValidateRequired(iRequest, Function(q) q.pWeighDeviceGuid)
    End Sub

    '-------------------------------------------------------------------------------------------------------------------------------------------------------------------------------
    Private Function mGetDevice(iRequest As NModels.Request) As Object
        Dim lWeighDevice As NData.NModels.WeighDevice = NApplication.Memory.pCollections.pWeighDevice.mGet(iRequest.pWeighDeviceGuid)
        If (lWeighDevice Is Nothing) Then Throw New NGeneral.NExceptions.InvalidGUID(iRequest.pWeighDeviceGuid, GetType(NData.NModels.WeighDevice))
        ' Records the time of this request on the in-memory device, even when no measurement turns
        ' out to be available.
        lWeighDevice.pLastRequest = Date.Now
        Return lWeighDevice
    End Function

    '-------------------------------------------------------------------------------------------------------------------------------------------------------------------------------
    Private Function mGet(iRequest As NModels.Request) As NData.NModels.WeighMeasurement
        ' A Nothing result is turned into a FAILED response with all measurement fields left
        ' empty.
        Return NApplication.Memory.pCollections.pWeighMeasurement.mGetByDevice(iRequest.pWeighDeviceGuid)
    End Function

End Class
End Namespace
