Imports BriroVia.NGeneral.NEnums

Namespace NGeneral.NModels
    ''' <summary>
    ''' Base of the handlers that work on the two configured file folders; they all need a session.
    ''' </summary>
    Public MustInherit Class FileHandler(Of TRequest As Request, TResponse As {Response, New})
        Inherits Handler(Of TRequest, TResponse)

        Public Sub New(iIndex As Index, iAction As NData.NEnums.ERequestAction)
            MyBase.New(iIndex, iAction, True)
        End Sub

        Protected Function mGetDirectory(iFileDirection As EFileDirection) As String
            Select Case iFileDirection
                Case EFileDirection.TOSERVER
                    Return NApplication.Memory.pSettings.pFileDirectoryToServer
                Case EFileDirection.TOCLIENT
                    Return NApplication.Memory.pSettings.pFileDirectoryToClient
            End Select
            Throw New NExceptions.RequiredInputException("pFileDirection")
        End Function
    End Class
End Namespace
