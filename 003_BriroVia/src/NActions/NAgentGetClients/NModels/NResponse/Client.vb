' Serializable snapshot of one client, sent in the client list response: guid, product, version,
' dealer, license and the time of the last request. The Response constructor copies these six
' values one by one from the data model client, so a value added here stays empty unless that copy
' is extended as well.
Imports BriroVia.NData.NModels
Imports System.Runtime.Serialization

Namespace NActions.NAgentGetClients.NModels.NResponse
    <DataContract(Name:="AgentGetClients_Response_Client")>
    Public Class Client
        Private _guid As String
        Private _product As String
        Private _version As String
        Private _dealer As String
        Private _license As String
        ''' <summary>
        ''' Date is a value type, so this holds Date.MinValue rather than Nothing when it is never
        ''' set.
        ''' </summary>
        Private _lastRequest As Date

        ''' <summary>
        ''' No Name is given to DataMember, so each value is serialized under its property name, and
        ''' renaming a property changes the contract.
        ''' </summary>
        <DataMember()>
        Public Property pGuid As String
            Get
                Return _guid
            End Get
            Set(iGuid As String)
                _guid = iGuid
            End Set
        End Property
        <DataMember()>
        Public Property pProduct As String
            Get
                Return _product
            End Get
            Set(iProduct As String)
                _product = iProduct
            End Set
        End Property
        <DataMember()>
        Public Property pVersion As String
            Get
                Return _version
            End Get
            Set(iVersion As String)
                _version = iVersion
            End Set
        End Property

        <DataMember()>
        Public Property pDealer As String
            Get
                Return _dealer
            End Get
            Set(iDealer As String)
                _dealer = iDealer
            End Set
        End Property
        <DataMember()>
        Public Property pLicense As String
            Get
                Return _license
            End Get
            Set(iLicense As String)
                _license = iLicense
            End Set
        End Property
        <DataMember()>
        Public Property pLastRequest As Date
            Get
                Return _lastRequest
            End Get
            Set(iLastRequest As Date)
                _lastRequest = iLastRequest
            End Set
        End Property

        ''' <summary>
        ''' Leaves every string Nothing; the Response constructor fills each property right after
        ''' creating the instance.
        ''' </summary>
        Public Sub New()
        End Sub
    End Class

End Namespace
