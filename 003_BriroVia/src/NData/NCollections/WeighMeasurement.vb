' Holds measurements in memory, trimmed to the newest one per weigh device; mSave and mGetByDevice
' both trim first. Saving never calls mExport, so new measurements are not written to the file
' here.
Imports BriroVia.NData.NModels

Namespace NData.NCollections
    Public Class WeighMeasurement
        Inherits BriroVia.NData.Collection(Of BriroVia.NData.NModels.WeighMeasurement)

#Region "New"
        Sub New()
        End Sub
#End Region

#Region "Methods"
        Protected Friend Function mGetByDevice(iWeighDeviceGuid As String) As NModels.WeighMeasurement
            Dim rValue As NModels.WeighMeasurement = Nothing

            mCleanup()

            SyncLock Me

                ' Ordering by time still picks the newest if mSave added another measurement after
                ' the trim.
                rValue = (From T As NModels.WeighMeasurement In Me.pItems Where T.pWeighDeviceGuid = iWeighDeviceGuid).OrderByDescending(Function(T) T.pDateTime).Select(Function(T) T).FirstOrDefault
            End SyncLock

            Return rValue
        End Function

        Protected Friend Function mSave(iClient As NModels.WeighMeasurement) As Boolean

            mCleanup()
            SyncLock Me
                If Not Me.pItems.Contains(iClient) Then
                    Me.pItems.Add(iClient)
                End If
            End SyncLock

            Return True

        End Function

        Private Sub mCleanup()
            SyncLock Me
                ' Sorting newest first means the first entry met for each device GUID is kept;
                ' readings at 10:00 and 10:05 for one device leave only 10:05.
                Dim In_Top1Devices As IList(Of NModels.WeighMeasurement) = (From T As NModels.WeighMeasurement In Me.pItems Order By T.pDateTime Descending Select T).ToList

                Dim In_DeviceCheck As New Dictionary(Of String, NModels.WeighMeasurement)
                For Each t As NModels.WeighMeasurement In In_Top1Devices
                    If Not In_DeviceCheck.ContainsKey(t.pWeighDeviceGuid) Then
                        In_DeviceCheck.Add(t.pWeighDeviceGuid, t)
                    Else
                        ' Removing from pItems is allowed here because the loop walks the sorted
                        ' copy, not pItems itself.
                        Me.pItems.Remove(t)
                    End If
                Next

                GC.Collect()

            End SyncLock
        End Sub
#End Region

    End Class
End Namespace
