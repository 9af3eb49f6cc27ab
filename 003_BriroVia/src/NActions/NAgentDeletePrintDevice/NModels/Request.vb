Imports System.Runtime.Serialization

Namespace NActions.NAgentDeletePrintDevice.NModels
    ''' <summary>
    ''' The explicit contract name keeps this type distinct on the wire from the other classes also
    ''' named Request.
    ''' </summary>
    <DataContract(Name:="AgentDeletePrintDevice_Request")>
    Public Class Request
        Inherits NGeneral.NModels.Request

        ''' <summary>
        ''' Serialized only through pPrintDeviceGuid, which carries the DataMember attribute.
        ''' </summary>
        Private _printDeviceGuid As String

        ''' <summary>
        ''' Required. The handler rejects a request where this is Nothing.
        ''' </summary>
        <DataMember()>
        Public Property pPrintDeviceGuid As String
            Get
                Return _printDeviceGuid
            End Get
            Set(iPrintDeviceGuid As String)
                _printDeviceGuid = iPrintDeviceGuid
            End Set
        End Property

        ''' <summary>
        ''' Leaves the GUID as Nothing until a caller sets it.
        ''' </summary>
        Public Sub New()
        End Sub
    End Class
End Namespace
