' The save-weigh-device reply carries only the base state, code and message. The parameterized
' constructor forwards these to the base class.
Namespace NActions.NAgentSaveWeighDevice.NModels

    <Runtime.Serialization.DataContract(Name:="AgentSaveWeighDevice_Response")>
    Public Class Response
        Inherits NGeneral.NModels.Response

        Public Sub New()

        End Sub
        Public Sub New(ByVal iState As NGeneral.NEnums.EResponseState, Optional ByVal iCode As String = Nothing, Optional ByVal iMessage As String = Nothing)
            MyBase.New(iState, iCode, iMessage)

        End Sub

    End Class

End Namespace
