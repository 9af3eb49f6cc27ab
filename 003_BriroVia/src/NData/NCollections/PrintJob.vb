' Print-job collection on the shared XML-backed base; its mSave takes the lock and reports True
' without touching pItems or the file.
Imports BriroVia.NData.NModels

Namespace NData.NCollections
    Public Class PrintJob
        Inherits BriroVia.NData.Collection(Of BriroVia.NData.NModels.PrintJob)

#Region "New"
        Sub New()
        End Sub
#End Region

#Region "Methods"

        Protected Friend Function mSave(iClient As NModels.PrintJob) As Boolean
            Dim rValue As Boolean = False

            SyncLock Me
                rValue = True
            End SyncLock

            Return rValue
        End Function
#End Region

    End Class
End Namespace
