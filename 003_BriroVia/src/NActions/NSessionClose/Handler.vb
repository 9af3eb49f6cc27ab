' Closes a session by stamping its closing time. The handler checks that a session identifier is
' present, finds the session in the in-memory collection, sets pClosingDateTime to the current
' local time and always answers OK. No save call follows the change to the in-memory object.
Namespace NActions.NSessionClose
Public Class Handler
    Inherits NGeneral.NModels.Handler(Of NModels.Request, NModels.Response)
    Public Sub New(iIndex As Index)
        ' Passes True as the third base argument, whereas the session-open handler passes False.
        MyBase.New(iIndex, NData.NEnums.ERequestAction.SESSION_CLOSE, True)
    End Sub

    '-------------------------------------------------------------------------------------------------------------------------------------------------------------------------------
    Protected Overrides Function mGetResponse(iRequest As NGeneral.NModels.Request) As NGeneral.NModels.Response
        mValidate(iRequest)
        Dim lSession As NData.NModels.Session = mGetSession(iRequest)
        mCloseSession(lSession)
        Return New NModels.Response(NGeneral.NEnums.EResponseState.OK)
    End Function

    '-------------------------------------------------------------------------------------------------------------------------------------------------------------------------------
    Private Sub mValidate(iRequest As NModels.Request)
        ' pSessionGUID comes from the base request type, since this request declares no members of
        ' its own.
        mValidateRequired(iRequest, Function(q) q.pSessionGUID)
    End Sub

    '-------------------------------------------------------------------------------------------------------------------------------------------------------------------------------
    Private Function mGetSession(iRequest As NModels.Request) As NData.NModels.Session
        Return NApplication.Memory.pCollections.pSession.mGet(iRequest.pSessionGUID)
    End Function

    '-------------------------------------------------------------------------------------------------------------------------------------------------------------------------------
    Private Sub mCloseSession(iSession As NData.NModels.Session)
        ' Closing again overwrites the earlier timestamp with the new local time.
        iSession.pClosingDateTime = Date.Now
    End Sub

End Class
End Namespace
