' Weigh-device records kept by the shared XML-backed collection. It supports listing, lookup by
' GUID, save and delete, and writes each change to the file at once.
Imports BriroVia.NData.NModels

Namespace NData.NCollections
    Public Class WeighDevice
        Inherits BriroVia.NData.Collection(Of BriroVia.NData.NModels.WeighDevice)

#Region "New"
        Sub New()
        End Sub
#End Region

#Region "Methods"
        Protected Friend Function mGetAll() As IList(Of NModels.WeighDevice)
            Dim rValue As IList(Of NModels.WeighDevice) = New List(Of NModels.WeighDevice)
            SyncLock Me
                ' Returns a copy, so callers can enumerate it after the lock is released.
                rValue = Me.pItems.ToList
            End SyncLock
            Return rValue
        End Function

        Protected Friend Function mGet(iGUID As String) As NModels.WeighDevice
            Dim rValue As NModels.WeighDevice = Nothing

            SyncLock Me
                rValue = (From T As NModels.WeighDevice In Me.pItems Where T.pGuid = iGUID Select T).FirstOrDefault
            End SyncLock

            Return rValue
        End Function

        Protected Friend Function mSave(iClient As NModels.WeighDevice) As Boolean
            Dim rValue As Boolean = False

            SyncLock Me
                ' The device is added only if not already contained, and then the whole list is
                ' exported.
                If Not Me.pItems.Contains(iClient) Then
                    Me.pItems.Add(iClient)
                End If
                rValue = mExport()
            End SyncLock

            Return rValue
        End Function

        Protected Friend Function mDelete(iWeighDevice As NModels.WeighDevice) As Boolean
            Dim rValue As Boolean = False

            SyncLock Me
                ' An item that is not in the list returns False and writes nothing; otherwise the
                ' result is that of the export.
                If Me.pItems.Contains(iWeighDevice) Then
                    Me.pItems.Remove(iWeighDevice)
                    rValue = mExport()
                End If
            End SyncLock

            Return rValue
        End Function
#End Region

    End Class
End Namespace
