' Data contract for a print-job request, naming the target device, the template and an optional
' argument list. The handler requires both identifiers and resolves each one against the in-memory
' collections.
Imports System.Runtime.Serialization

Namespace NActions.NPrintJob.NModels
<DataContract(Name:="PrintJob_Request")>
Public Class Request
    Inherits NGeneral.NModels.Request
    Private _printDeviceGuid As String
    <DataMember>
    Public Property pPrintDeviceGuid As String
        Get
            Return _printDeviceGuid
        End Get
        Set(value As String)
            _printDeviceGuid = value
        End Set
    End Property
    Private _printTemplateGuid As String
    <DataMember>
    Public Property pPrintTemplateGuid As String
        Get
            Return _printTemplateGuid
        End Get
        Set(value As String)
            _printTemplateGuid = value
        End Set
    End Property
    ''' <summary>
    ''' This field has no initializer, so it stays Nothing when the client omits it. The handler
    ''' treats that the same way as an empty list.
    ''' </summary>
    Private _printJobArguments As List(Of NModels.NRequestItems.PrintJobArgument)
    <DataMember>
    Public Property pPrintJobArguments As List(Of NModels.NRequestItems.PrintJobArgument)
        Get
            Return _printJobArguments
        End Get
        Set(value As List(Of NModels.NRequestItems.PrintJobArgument))
            _printJobArguments = value
        End Set
    End Property
End Class
End Namespace
