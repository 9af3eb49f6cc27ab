' Carries one print template inside an agent response: an identifier, a description and the
' template's raw bytes, each sent as a data member under the contract name on the class.
Imports System.Runtime.Serialization

Namespace NActions.NAgentGetPrintTemplates.NModels.NResponseItems

#Region "Class - PrintTemplate_Item"
    <DataContract(Name:="AgentGetPrintTemplates_Response_PrintTemplate")> _
    Public Class PrintTemplate

#Region "Constructors"
        Public Sub New()
        End Sub
#End Region

#Region "Properties"
        <DataMember()> Public Property pGuid As String
        <DataMember()> Public Property pDescription As String
        <DataMember()> Public Property pTemplate As Byte()
#End Region

    End Class
#End Region

End Namespace
