Imports System.Runtime.Serialization

Namespace NActions.NAgentDeleteWeighDevice.NModels
    ''' <summary>
    ''' The explicit contract name tells this request apart from the other serialized classes named
    ''' Request.
    ''' </summary>
    <DataContract(Name:="AgentDeleteWeighDevice_Request")>
    Public Class Request
        Inherits NGeneral.NModels.Request

        ''' <summary>
        ''' Serialized only through pWeighDeviceGuid, since the field itself has no DataMember
        ''' attribute.
        ''' </summary>
        Private _weighDeviceGuid As String

        ''' <summary>
        ''' Required. The handler rejects a request where this is Nothing.
        ''' </summary>
        <DataMember()>
        Public Property pWeighDeviceGuid As String
            Get
                Return _weighDeviceGuid
            End Get
            Set(iWeighDeviceGuid As String)
                _weighDeviceGuid = iWeighDeviceGuid
            End Set
        End Property

        ''' <summary>
        ''' The GUID stays Nothing until a caller assigns it.
        ''' </summary>
        Public Sub New()
        End Sub
    End Class
End Namespace
