' Handles the agent request that removes one weigh device. It requires a device guid, finds the
' device in the in-memory weigh device collection and deletes it. After that it restarts the
' background controller and answers OK. Any failing check throws before the restart, so the
' controller is only restarted once a device has actually been removed.
Imports BriroVia.NData.NEnums
Imports BriroVia.NData.NModels
Imports BriroVia.NGeneral.NModels

Namespace NActions.NAgentDeleteWeighDevice
    Public Class Handler
        Inherits NGeneral.NModels.Handler(Of NModels.Request, NModels.Response)

        Public Sub New(ByVal iIndex As Index)
            MyBase.New(iIndex, ERequestAction.AGENT_DELETEWEIGHDEVICE, True)
        End Sub

        Protected Overloads Overrides Function mGetResponse(iRequest As NGeneral.NModels.Request) As NGeneral.NModels.Response
            Call mValidate(iRequest)

            Dim lItem As NData.NModels.WeighDevice = mGet(iRequest)

            Call mDelete(lItem)

            ' Runs only after a successful delete, since every earlier failure throws. A rejected
            ' guid, an unknown device or a failed delete leaves the background controller
            ' untouched.
            Call NBackground.Controller.mRestart()

            Return New NModels.Response(NGeneral.NEnums.EResponseState.OK)
        End Function

        Private Overloads Sub mValidate(ByVal iRequest As NModels.Request)
            ' Only Nothing is rejected; an empty string goes on to the lookup.
            If iRequest.pWeighDeviceGuid Is Nothing Then Throw New Exception("WeighDeviceGuid is required")
        End Sub

        Private Overloads Function mGet(ByVal iRequest As NModels.Request) As NData.NModels.WeighDevice
            Dim lItem As NData.NModels.WeighDevice = NApplication.Memory.pCollections.pWeighDevice.mGet(iRequest.pWeighDeviceGuid)
            If lItem Is Nothing Then Throw New Exception("No WeighDevice found with guid '" & iRequest.pWeighDeviceGuid & "'.")

            Return lItem
        End Function

        Private Overloads Sub mDelete(ByVal iItem As NData.NModels.WeighDevice)
            If Not NApplication.Memory.pCollections.pWeighDevice.mDelete(iItem) Then
                Throw New Exception("Failed deleting item")
            End If
        End Sub
    End Class
End Namespace
