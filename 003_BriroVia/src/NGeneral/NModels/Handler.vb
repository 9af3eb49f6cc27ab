Imports System.Linq.Expressions
Imports BRIGHT_Framework_Lib_Log

Namespace NGeneral.NModels
    ''' <summary>
    ''' Base of every action handler. mHandle checks the credentials against the settings on every
    ''' call and the session (and its client) where the action needs one, records the request, and
    ''' turns any exception into a FAILED response carrying the exception's code and message.
    ''' </summary>
    Public MustInherit Class Handler(Of TRequest As Request, TResponse As {Response, New})
        Private _index As Index
        Private _action As NData.NEnums.ERequestAction
        Private _sessionRequired As Boolean

        Public Sub New(iIndex As Index, iAction As NData.NEnums.ERequestAction, iSessionRequired As Boolean)
            _index = iIndex
            _action = iAction
            _sessionRequired = iSessionRequired
        End Sub

        Protected MustOverride Function mGetResponse(iRequest As Request) As Response

        Public Function mHandle(iRequest As TRequest) As TResponse
            Dim lRequest As NData.NModels.Request = Nothing
            Try
                If NApplication.Memory.pRequestInfo IsNot Nothing Then NApplication.Memory.pRequestInfo.pHandler = Me.GetType
                mValidateCredentials(iRequest)
                If _sessionRequired Then lRequest = mSaveRequest(iRequest)
                Return CType(mGetResponse(iRequest), TResponse)
            Catch ex As Exception
                Log.mWrite(BRIGHT_Framework_Lib_Log.NEnums.EState.FAILED, ex)
                If lRequest IsNot Nothing Then lRequest.pComment = ex.Message
                Dim lResponse As New TResponse
                lResponse.pState = NGeneral.NEnums.EResponseState.FAILED
                lResponse.pCode = ex.HResult
                lResponse.pMessage = ex.Message
                Return lResponse
            End Try
        End Function

        Private Sub mValidateCredentials(iRequest As TRequest)
            If iRequest Is Nothing OrElse iRequest.pCredentialsUsername <> NApplication.Memory.pSettings.pHostingUsername _
                OrElse iRequest.pCredentialsPassword <> NApplication.Memory.pSettings.pHostingPassword Then
                Throw New NExceptions.InvalidCredentials
            End If
        End Sub

        ''' <summary>
        ''' Throws InvalidSessionGUID for an unknown session and InvalidClientGUID when its client is
        ''' gone; otherwise stamps the client and adds the request to the request log.
        ''' </summary>
        Private Function mSaveRequest(iRequest As TRequest) As NData.NModels.Request
            Dim lSession As NData.NModels.Session = NApplication.Memory.pCollections.pSession.mGet(iRequest.pSessionGUID)
            Dim lClient As NData.NModels.Client = NApplication.Memory.pCollections.pClient.mGet(lSession.pClientGuid)
            If lClient Is Nothing Then Throw New NExceptions.InvalidClientGUID(lSession.pClientGuid)
            lClient.pLastRequest = Date.Now
            If NApplication.Memory.pRequestInfo IsNot Nothing Then NApplication.Memory.pRequestInfo.pSessionId = lSession.pGuid
            Dim lRequest As New NData.NModels.Request With {.pSessionGuid = lSession.pGuid, .pAction = _action, .pDateTime = Date.Now}
            NApplication.Memory.pCollections.pRequest.mSave(lRequest)
            Return lRequest
        End Function

        ''' <summary>
        ''' Throws RequiredInputException naming the field when it is Nothing or an empty string.
        ''' </summary>
        Protected Sub mValidateRequired(Of TValue)(iRequest As TRequest, iField As Expression(Of Func(Of TRequest, TValue)))
            Dim lValue As Object = iField.Compile()(iRequest)
            If lValue Is Nothing OrElse (TypeOf lValue Is String AndAlso CStr(lValue).Length = 0) Then
                Throw New NExceptions.RequiredInputException(CType(iField.Body, MemberExpression).Member.Name)
            End If
        End Sub
    End Class
End Namespace
