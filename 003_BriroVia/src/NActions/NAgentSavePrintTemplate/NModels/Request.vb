' Data contract for saving a print template. pGuid picks the template to update, and Nothing
' creates one. The description and raw template bytes replace the stored values.
Namespace NActions.NAgentSavePrintTemplate.NModels

    <Runtime.Serialization.DataContract(Name:="AgentSavePrintTemplate_Request")>
    Public Class Request
        Inherits NGeneral.NModels.Request

        'Data members
        '--------------------------

        <Runtime.Serialization.DataMember()>
        Public Property pGuid As String
        <Runtime.Serialization.DataMember()>
        Public Property pDescription As String
        <Runtime.Serialization.DataMember()>
        Public Property pTemplate As Byte()

    End Class

End Namespace
