' Request contract for deleting a print template; its one data member, pPrintTemplateGuid, names
' the template to remove and stays Nothing until set, which the handler rejects.
Imports System.Runtime.Serialization

Namespace NActions.NAgentDeletePrintTemplate.NModels
    <DataContract(Name:="AgentDeletePrintTemplate_Request")>
    Public Class Request
        Inherits NGeneral.NModels.Request

        Private _printTemplateGuid As String

        <DataMember()>
        Public Property pPrintTemplateGuid As String
            Get
                Return _printTemplateGuid
            End Get
            Set(iPrintTemplateGuid As String)
                _printTemplateGuid = iPrintTemplateGuid
            End Set
        End Property

        Public Sub New()
        End Sub
    End Class
End Namespace
