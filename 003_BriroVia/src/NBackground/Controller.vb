' Keeps one background process per weigh device in a shared list. mStart creates and starts a
' process for each device not yet running, mStop stops and clears them all, and mRestart does both
' so the list is rebuilt from the current devices.
Namespace NBackground
Public Class Controller

    Private Shared _processes As IList(Of Process) = New List(Of Process)

    'Controlling behavior
    Public Shared Sub mStart()
        mLoadWeighDevices()
    End Sub

    Public Shared Sub mRestart()
        mStop()
        mStart()
    End Sub

    Public Shared Sub mStop()
        For Each lProcess As Process In _processes
            lProcess.mStop()
        Next
        _processes.Clear()
    End Sub

    'Loading processes
    Private Shared Sub mLoadWeighDevices()
        For Each lWeighDevice As NData.NModels.WeighDevice In NApplication.Memory.pCollections.pWeighDevice.mGetAll()
            ' Matching on the device GUID makes mStart repeatable: a device that already has a
            ' process in the list is skipped rather than started twice.
            Dim lProcess As Process = _processes.Where(Function(qProcess) TypeOf qProcess Is NProcess.WeighDevice AndAlso CType(qProcess, NProcess.WeighDevice).pWeighDevice.pGuid = lWeighDevice.pGuid).Select(Function(qProcess) qProcess).FirstOrDefault()
            If lProcess Is Nothing Then
                lProcess = New NProcess.WeighDevice(lWeighDevice)
                _processes.Add(lProcess)
                lProcess.mStart()
            End If

        Next
    End Sub

End Class
End Namespace
