' Session-open request contract carrying an optional client identifier and four client
' descriptors.
Imports System.Runtime.Serialization

Namespace NActions.NSessionOpen.NModels
<DataContract(Name:="SessionOpen_Request")>
Public Class Request
    Inherits NGeneral.NModels.Request

    ''' <summary>
    ''' Optional. When Nothing, the handler generates a new identifier. An unknown value makes the
    ''' handler create a client under that same value.
    ''' </summary>
    Private _clientGUID As String
    <DataMember>
    Public Property pClientGUID As String
        Get
            Return _clientGUID
        End Get
        Set(value As String)
            _clientGUID = value
        End Set
    End Property

    ''' <summary>
    ''' Dealer, license, product and version are all required by the handler and are copied onto the
    ''' client on every open.
    ''' </summary>
    Private _clientDealer As String
    <DataMember>
    Public Property pClientDealer As String
        Get
            Return _clientDealer
        End Get
        Set(value As String)
            _clientDealer = value
        End Set
    End Property

    Private _clientLicense As String
    <DataMember>
    Public Property pClientLicense As String
        Get
            Return _clientLicense
        End Get
        Set(value As String)
            _clientLicense = value
        End Set
    End Property

    Private _clientProduct As String
    <DataMember>
    Public Property pClientProduct As String
        Get
            Return _clientProduct
        End Get
        Set(value As String)
            _clientProduct = value
        End Set
    End Property

    Private _clientVersion As String
    <DataMember>
    Public Property pClientVersion As String
        Get
            Return _clientVersion
        End Get
        Set(value As String)
            _clientVersion = value
        End Set
    End Property

End Class
End Namespace
