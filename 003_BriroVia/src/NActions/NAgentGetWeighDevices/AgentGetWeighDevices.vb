' Lists the configured weigh devices for an agent. The handler reads every device from the
' in-memory collection and restarts the background controller. It then builds a response that
' copies five fields of each device into its own serializable item type, so the data model objects
' are not serialized directly.
Imports System.Runtime.Serialization
Imports BriroVia.NGeneral.NModels
Imports BriroVia.NGeneral.NEnums

Namespace NActions.NAgentGetWeighDevices

#Region "Class - Handler"
    Public Class Handler
        Inherits Handler(Of NModels.Request, NModels.Response)

#Region "Constructors"
        Public Sub New(ByVal iIndex As Index)
            MyBase.New(iIndex, NData.NEnums.ERequestAction.AGENT_GETWEIGHDEVICES, True)
        End Sub
#End Region

#Region "Methods - Overrides"
        Protected Overrides Function mGetResponse(ByVal iRequest As NGeneral.NModels.Request) As NGeneral.NModels.Response
            mValidate(iRequest)
            ' Devices are read before the restart, so the response reflects the collection as it
            ' was when the call arrived.
            Dim _WeighDevices As IList(Of NData.NModels.WeighDevice) = mGetWeighDevices()
            ' This runs on every call, not only when something changed, so each device fetch also
            ' restarts the background work.
            NBackground.Controller.mRestart()
            Return New NModels.Response(_WeighDevices)
        End Function
#End Region

#Region "Methods"
        Private Sub mValidate(ByVal iRequest As NModels.Request)
        End Sub

        Private Function mGetWeighDevices() As IList(Of NData.NModels.WeighDevice)
            Return NApplication.Memory.pCollections.pWeighDevice.mGetAll()
        End Function
#End Region

    End Class
#End Region

End Namespace

Namespace NActions.NAgentGetWeighDevices.NModels

#Region "Class - Request"
    <DataContract(Name:="AgentGetWeighDevices_Request")> _
    Public Class Request
        Inherits NGeneral.NModels.Request

#Region "Constructors"
        Public Sub New()

        End Sub
#End Region

    End Class
#End Region

#Region "Class - Response"
    <DataContract(Name:="AgentGetWeighDevices_Response")> _
    Public Class Response
        Inherits NGeneral.NModels.Response

#Region "Constructors"
        ''' <summary>
        ''' Unlike the other constructor, this one does not set a response state, but it still
        ''' starts with an empty list so pWeighDevices is never Nothing after construction.
        ''' </summary>
        Public Sub New()
            Me.pWeighDevices = New List(Of NResponseItems.WeighDevice)
        End Sub

        ''' <summary>
        ''' The handler passes an IList here, so the object at run time must be a List for the
        ''' parameter conversion to succeed.
        ''' </summary>
        Public Sub New(ByVal iWeighDevices As List(Of NData.NModels.WeighDevice))
            MyBase.New(EResponseState.OK)
            Me.pWeighDevices = New List(Of NResponseItems.WeighDevice)
            ' One item per device, in collection order; an empty collection gives an empty list.
            For Each _WeighDevice As NData.NModels.WeighDevice In iWeighDevices
                Dim _item As New NResponseItems.WeighDevice
                _item.pGuid = _WeighDevice.pGuid
                _item.pDescription = _WeighDevice.pDescription
                _item.pAddress = _WeighDevice.pAddress
                _item.pPort = _WeighDevice.pPort
                _item.pBrightCode = _WeighDevice.pBrightCode
                Me.pWeighDevices.Add(_item)
            Next
        End Sub
#End Region

#Region "Properties"
        <DataMember()> Public Property pWeighDevices As List(Of NResponseItems.WeighDevice)
#End Region

    End Class
#End Region

End Namespace

Namespace NActions.NAgentGetWeighDevices.NModels.NResponseItems

#Region "Class - WeighDevice"
    <DataContract(Name:="AgentGetWeighDevices_Response_WeighDevice")> _
    Public Class WeighDevice

#Region "Properties"
        <DataMember()> Public Property pGuid As String
        <DataMember()> Public Property pDescription As String
        <DataMember()> Public Property pAddress As String
        <DataMember()> Public Property pPort As Integer
        <DataMember()> Public Property pBrightCode As NData.NEnums.EWeighDevice
#End Region

    End Class
#End Region

End Namespace
