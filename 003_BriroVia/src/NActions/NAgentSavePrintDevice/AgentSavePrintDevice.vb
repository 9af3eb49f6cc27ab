' Creates or updates a print device on an agent's behalf. The handler first resolves the target:
' it loads the device named by the request's GUID, or creates a new one when no GUID is sent. It
' then overwrites the device's fields from the request and saves it through the in-memory
' collection. The order matters, because the update needs the resolved object and the save needs
' the updated one. Any failure surfaces as an exception; on success the response carries only the
' OK state.
Imports System.Runtime.Serialization
Imports BriroVia.NGeneral.NModels
Imports BriroVia.NGeneral.NEnums

Namespace NActions.NAgentSavePrintDevice

#Region "Class - Handler"
    Public Class Handler
        Inherits Handler(Of NModels.Request, NModels.Response)

#Region "Constructors"
        Public Sub New(ByVal iIndex As Index)
            MyBase.New(iIndex, NData.NEnums.ERequestAction.AGENT_SAVEPRINTDEVICE, True)
        End Sub
#End Region

#Region "Methods - Overrides"
        Protected Overrides Function mGetResponse(ByVal iRequest As NGeneral.NModels.Request) As NGeneral.NModels.Response
            mValidate(iRequest)
            Dim _PrintDevice As NData.NModels.PrintDevice = mGet(iRequest)
            mUpdate(_PrintDevice, iRequest)
            mSave(_PrintDevice)
            Return New NModels.Response(EResponseState.OK)
        End Function
#End Region

#Region "Methods"
        Private Sub mValidate(ByVal iRequest As NModels.Request)
        End Sub

        Private Function mGet(ByVal iRequest As NModels.Request) As NData.NModels.PrintDevice

            Dim _PrintDevice As NData.NModels.PrintDevice = Nothing
            ' A GUID means update: an unknown GUID is an error, and a new device is not created in
            ' its place.
            If iRequest.pGuid IsNot Nothing Then
                _PrintDevice = NApplication.Memory.pCollections.pPrintDevice.mGet(iRequest.pGuid)
                If _PrintDevice Is Nothing Then Throw New Exception("Print device not found with guid '" & iRequest.pGuid & "'.")
            End If

            ' Reached with Nothing only when no GUID was sent, so the call creates a new device.
            If _PrintDevice Is Nothing Then _PrintDevice = New NData.NModels.PrintDevice

            Return _PrintDevice

        End Function

        ''' <summary>
        ''' All four fields are replaced, so any the request leaves out become Nothing or 0 on the
        ''' saved device.
        ''' </summary>
        Private Sub mUpdate(ByVal iItem As NData.NModels.PrintDevice,
                            ByVal iRequest As NModels.Request)
            iItem.pDescription = iRequest.pDescription
            iItem.pAddress = iRequest.pAddress
            iItem.pPort = iRequest.pPort
            iItem.pBrightCode = iRequest.pBrightCode
        End Sub

        Private Sub mSave(ByVal iItem As NData.NModels.PrintDevice)

            ' The collection reports failure as False rather than throwing, so the handler turns
            ' it into an exception.
            If Not NApplication.Memory.pCollections.pPrintDevice.mSave(iItem) Then Throw New Exception("Failed saving item")

        End Sub
#End Region

    End Class
#End Region

End Namespace

Namespace NActions.NAgentSavePrintDevice.NModels

#Region "Class - Request"
    <DataContract(Name:="AgentSavePrintDevice_Request")> _
    Public Class Request
        Inherits NGeneral.NModels.Request

#Region "Constructors"
        Public Sub New()
        End Sub
#End Region

#Region "Properties"
        <DataMember()> Public Property pGuid As String
        <DataMember()> Public Property pDescription As String
        <DataMember()> Public Property pAddress As String
        <DataMember()> Public Property pPort As Integer
        <DataMember()> Public Property pBrightCode As NData.NEnums.EPrintDevice
#End Region

    End Class
#End Region

#Region "Class - Response"
    <DataContract(Name:="AgentSavePrintDevice_Response")> _
    Public Class Response
        Inherits NGeneral.NModels.Response

#Region "Constructors"
        Public Sub New()
        End Sub

        ''' <summary>
        ''' The code and message are optional and default to Nothing, which lets the handler signal
        ''' success with the state alone.
        ''' </summary>
        Public Sub New(ByVal iState As EResponseState,
                       Optional ByVal iCode As String = Nothing,
                       Optional ByVal iMessage As String = Nothing)
            MyBase.New(iState, iCode, iMessage)
        End Sub
#End Region

    End Class
#End Region

End Namespace
