' Carries one key, value and type argument of a print-job request in the service contract. The
' handler copies all three fields into a data-layer print-job argument.
Imports System.Runtime.Serialization

Namespace NActions.NPrintJob.NModels.NRequestItems
<DataContract(Name:="PrintJob_Request_PrintJobArgument")>
Public Class PrintJobArgument
    Private _key As String
    <DataMember>
    Public Property pKey As String
        Get
            Return _key
        End Get
        Set(value As String)
            _key = value
        End Set
    End Property
    Private _value As String
    <DataMember>
    Public Property pValue As String
        Get
            Return _value
        End Get
        Set(value As String)
            _value = value
        End Set
    End Property
    ''' <summary>
    ''' The type is taken from the request as sent and copied onto the stored argument unchanged.
    ''' </summary>
    Private _type As NData.NEnums.EPrintJobArgument
    <DataMember>
    Public Property pType As NData.NEnums.EPrintJobArgument
        Get
            Return _type
        End Get
        Set(value As NData.NEnums.EPrintJobArgument)
            _type = value
        End Set
    End Property
End Class
End Namespace
