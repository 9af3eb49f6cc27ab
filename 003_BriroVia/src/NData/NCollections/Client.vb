' Client records kept by the shared XML-backed collection, with lookup by GUID and a save that
' writes the whole list to disk.
Imports BriroVia.NData.NModels

Namespace NData.NCollections
    Public Class Client
        Inherits BriroVia.NData.Collection(Of BriroVia.NData.NModels.Client)

#Region "New"
        Sub New()
        End Sub
#End Region

#Region "Methods"
        Protected Friend Function mGetAll() As IList(Of NModels.Client)
            Dim rValue As IList(Of NModels.Client) = New List(Of NModels.Client)
            SyncLock Me
                ' Returns a copy, so callers can enumerate it without holding the lock.
                rValue = Me.pItems.ToList
            End SyncLock
            Return rValue
        End Function

        Protected Friend Function mGet(iGUID As String) As NModels.Client
            Dim rValue As NModels.Client = Nothing

            SyncLock Me
                ' Returns Nothing when no client has that GUID; with duplicates, the first in list
                ' order wins.
                rValue = (From T As NModels.Client In Me.pItems Where T.pGuid = iGUID Select T).FirstOrDefault
            End SyncLock

            Return rValue
        End Function

        Protected Friend Function mSave(iClient As NModels.Client) As Boolean
            Dim rValue As Boolean = False

            SyncLock Me
                ' Contains uses the model's Equals, so an instance already held is not added
                ' twice, but its changes are still exported.
                If Not Me.pItems.Contains(iClient) Then
                    Me.pItems.Add(iClient)
                End If
                rValue = mExport()
            End SyncLock

            Return rValue
        End Function
#End Region

    End Class
End Namespace
