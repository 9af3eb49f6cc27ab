' Handles a print-job request by checking that a print device identifier and a template identifier
' are present, then looking both up in the in-memory collections. It builds a new print job from
' the request, hands the job to the device, stores it, and reports whether the device completed
' it. mGetResponse runs these steps in a fixed order. An unknown device or template throws before
' anything is sent or saved. A failed save throws after the job has already gone to the device.
Namespace NActions.NPrintJob
Public Class Handler
    Inherits NGeneral.NModels.FileHandler(Of NModels.Request, NModels.Response)
    Public Sub New(iIndex As Index)
        ' The base receives the index and the PRINT_JOB action. Unlike the session handlers, this
        ' constructor passes no third argument.
        MyBase.New(iIndex, NData.NEnums.ERequestAction.PRINT_JOB)
    End Sub

    '-------------------------------------------------------------------------------------------------------------------------------------------------------------------------------
    Protected Overrides Function mGetResponse(iRequest As NGeneral.NModels.Request) As NGeneral.NModels.Response
        ' Validation runs first, so the lookups below only see requests that passed the
        ' required-field checks.
        mValidate(iRequest)
        Dim lPrintDevice As NData.NModels.PrintDevice = mGetPrintDevice(iRequest)
        Dim lPrintTemplate As NData.NModels.PrintTemplate = mGetPrintTemplate(iRequest)
        Dim lPrintJob As NData.NModels.PrintJob = mGetPrintJob(iRequest)
        ' Sending comes before saving, so the stored job already carries the pCompleted value that
        ' mSend sets.
        mSend(lPrintDevice, lPrintTemplate, lPrintJob)
        mSave(lPrintJob)
        ' The response state comes only from the job's pCompleted flag.
        Return New NModels.Response(lPrintJob)
    End Function

    '-------------------------------------------------------------------------------------------------------------------------------------------------------------------------------
    Private Sub mValidate(iRequest As NModels.Request)
        ' Only the two identifiers are required. The argument list may be Nothing or empty, and
        ' mGetPrintJob handles both cases.
        mValidateRequired(iRequest, Function(q) q.pPrintDeviceGuid)
        mValidateRequired(iRequest, Function(q) q.pPrintTemplateGuid)
    End Sub

    '-------------------------------------------------------------------------------------------------------------------------------------------------------------------------------
    Private Function mGetPrintDevice(iRequest As NModels.Request) As NData.NModels.PrintDevice
        Dim lDevice As NData.NModels.PrintDevice = NApplication.Memory.pCollections.pPrintDevice.mGet(iRequest.pPrintDeviceGuid)
        ' An unknown identifier throws InvalidGUID tagged with the device type, so the caller can
        ' tell which of the two lookups failed.
        If (lDevice Is Nothing) Then Throw New NGeneral.NExceptions.InvalidGUID(iRequest.pPrintDeviceGuid, GetType(NData.NModels.PrintDevice))
        Return lDevice
    End Function

    '-------------------------------------------------------------------------------------------------------------------------------------------------------------------------------
    Private Function mGetPrintTemplate(iRequest As NModels.Request) As NData.NModels.PrintTemplate
        Dim lTemplate As NData.NModels.PrintTemplate = NApplication.Memory.pCollections.pPrintTemplate.mGet(iRequest.pPrintTemplateGuid)
        If (lTemplate Is Nothing) Then Throw New NGeneral.NExceptions.InvalidGUID(iRequest.pPrintTemplateGuid, GetType(NData.NModels.PrintTemplate))
        Return lTemplate
    End Function

    '-------------------------------------------------------------------------------------------------------------------------------------------------------------------------------
    Private Function mGetPrintJob(iRequest As NModels.Request) As NData.NModels.PrintJob
        ' A new job is built on every call. Stored jobs are never reused, even for identical
        ' requests.
        Dim lPrintJob As New NData.NModels.PrintJob
        lPrintJob.pPrintDeviceGuid = iRequest.pPrintDeviceGuid
        lPrintJob.pPrintTemplateGuid = iRequest.pPrintTemplateGuid
        ' A Nothing or empty list skips the copy loop, so a job with no arguments is still built
        ' and sent.
        If (iRequest.pPrintJobArguments IsNot Nothing AndAlso iRequest.pPrintJobArguments.Count > 0) Then
            ' Arguments are copied field by field in request order. Duplicate keys are copied as
            ' they are, without any check.
            For Each lArgument As NModels.NRequestItems.PrintJobArgument In iRequest.pPrintJobArguments
                Dim lItem As New NData.NModels.PrintJobArgument
                lItem.pKey = lArgument.pKey
                lItem.pValue = lArgument.pValue
                lItem.pType = lArgument.pType
                lPrintJob.pPrintJobArguments.Add(lItem)
            Next
        End If
        Return lPrintJob
    End Function

    '-------------------------------------------------------------------------------------------------------------------------------------------------------------------------------
    Private Sub mSend(iPrintDevice As NData.NModels.PrintDevice, iPrintTemplate As NData.NModels.PrintTemplate, iPrintJob As NData.NModels.PrintJob)
        ' A device result of False does not throw. It is stored on the job and turned into a
        ' FAILED response.
        iPrintJob.pCompleted = iPrintDevice.mSend(iPrintTemplate, iPrintJob)
    End Sub

    '-------------------------------------------------------------------------------------------------------------------------------------------------------------------------------
    Private Sub mSave(iPrintJob As NData.NModels.PrintJob)
        ' A failed save raises a generic exception, even though the device has already received
        ' the job.
        If (Not NApplication.Memory.pCollections.pPrintJob.mSave(iPrintJob)) Then Throw New Exception("Failed saving item")
    End Sub

End Class
End Namespace
