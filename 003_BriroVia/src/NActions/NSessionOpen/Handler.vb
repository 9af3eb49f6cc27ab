' Opens a session for a client. Product, version, dealer and license are required. The handler
' finds or creates the client, overwrites its four fields from the request and saves it. It then
' creates and saves a new session linked to the client's identifier. The client is saved before
' the session, so a session is only created once its client has been stored.
Namespace NActions.NSessionOpen
Public Class Handler
    Inherits NGeneral.NModels.Handler(Of NModels.Request, NModels.Response)
    Public Sub New(iIndex As Index)
        ' Passes False as the third base argument, whereas the session-close handler passes True.
        MyBase.New(iIndex, NData.NEnums.ERequestAction.SESSION_OPEN, False)
    End Sub

    '-------------------------------------------------------------------------------------------------------------------------------------------------------------------------------
    Protected Overrides Function mGetResponse(iRequest As NGeneral.NModels.Request) As NGeneral.NModels.Response
        mValidate(iRequest)
        Dim lClient As NData.NModels.Client = mGetClient(iRequest)
        Dim lSession As NData.NModels.Session = mGetSession(iRequest, lClient)
        Return New NModels.Response(lSession)
    End Function

    '-------------------------------------------------------------------------------------------------------------------------------------------------------------------------------
    Private Sub mValidate(iRequest As NModels.Request)
        mValidateRequired(iRequest, Function(q) q.pClientProduct)
        mValidateRequired(iRequest, Function(q) q.pClientVersion)
        mValidateRequired(iRequest, Function(q) q.pClientDealer)
        mValidateRequired(iRequest, Function(q) q.pClientLicense)
    End Sub

    '-------------------------------------------------------------------------------------------------------------------------------------------------------------------------------
    Private Function mGetClient(iRequest As NModels.Request) As NData.NModels.Client
        Dim lItem As NData.NModels.Client = Nothing
        ' The lookup only runs when an identifier is supplied. Without one, a new client is always
        ' created.
        If (iRequest.pClientGUID IsNot Nothing) Then lItem = NApplication.Memory.pCollections.pClient.mGet(iRequest.pClientGUID)
        If (lItem Is Nothing) Then
            lItem = New NData.NModels.Client
            ' An identifier that is supplied but not stored is kept as the new client's
            ' identifier, so a client can register under its own value. Only a missing identifier
            ' gets a freshly generated Guid.
            lItem.pGuid = If(iRequest.pClientGUID IsNot Nothing, iRequest.pClientGUID, Guid.NewGuid.ToString)
        End If
        ' These four fields are overwritten on every open, so a stored client always reflects the
        ' latest request.
        lItem.pDealer = iRequest.pClientDealer
        lItem.pLicense = iRequest.pClientLicense
        lItem.pProduct = iRequest.pClientProduct
        lItem.pVersion = iRequest.pClientVersion
        ' A failed client save throws before any session is created.
        If (Not NApplication.Memory.pCollections.pClient.mSave(lItem)) Then Throw New Exception("Failed saving client")
        Return lItem
    End Function

    '-------------------------------------------------------------------------------------------------------------------------------------------------------------------------------
    Private Function mGetSession(iRequest As NModels.Request, iClient As NData.NModels.Client) As NData.NModels.Session
        Dim lItem As NData.NModels.Session = Nothing
        ' Every open creates a new session. Earlier sessions of the same client are left as they
        ' are.
        lItem = New NData.NModels.Session
        lItem.pClientGuid = iClient.pGuid
        lItem.pCreationDateTime = Date.Now
        ' A failed session save throws after the client has already been saved.
        If (Not NApplication.Memory.pCollections.pSession.mSave(lItem)) Then Throw New Exception("Failed saving session")
        Return lItem
    End Function

End Class
End Namespace
