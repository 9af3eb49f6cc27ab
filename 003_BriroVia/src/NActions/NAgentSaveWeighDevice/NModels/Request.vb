' Data contract for saving a weigh device. pGuid selects an existing device, and Nothing creates
' one. The other members are copied onto the device as they arrive.
Namespace NActions.NAgentSaveWeighDevice.NModels

    <Runtime.Serialization.DataContract(Name:="AgentSaveWeighDevice_Request")>
    Public Class Request
        Inherits NGeneral.NModels.Request

        'Data members
        '--------------------------

        <Runtime.Serialization.DataMember()>
        Public Property pGuid As String
        <Runtime.Serialization.DataMember()>
        Public Property pDescription As String
        <Runtime.Serialization.DataMember()>
        Public Property pAddress As String
        ''' <summary>
        ''' As an Integer this member defaults to 0 when omitted, and the handler stores that 0.
        ''' </summary>
        <Runtime.Serialization.DataMember()>
        Public Property pPort As Integer
        <Runtime.Serialization.DataMember()>
        Public Property pBrightCode As NData.NEnums.EWeighDevice

    End Class

End Namespace
