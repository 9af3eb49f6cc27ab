' Weigh-measurement request contract holding only the device identifier, which the handler
' requires and resolves against the in-memory device collection.
Imports System.Runtime.Serialization

Namespace NActions.NWeighMeasurement.NModels
<DataContract(Name:="WeighMeasurement_Request")>
Public Class Request
    Inherits NGeneral.NModels.Request
    Private _weighDeviceGuid As String
    <DataMember>
    Public Property pWeighDeviceGuid As String
        Get
            Return _weighDeviceGuid
        End Get
        Set(value As String)
            _weighDeviceGuid = value
        End Set
    End Property
End Class
End Namespace
