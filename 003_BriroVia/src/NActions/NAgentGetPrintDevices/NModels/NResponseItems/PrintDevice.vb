' Serializable description of one print device in the device list response: guid, description,
' address, port and an EPrintDevice code. The Response constructor fills all five from the data
' model device, one value each.
Imports BriroVia.NData.NEnums
Imports System.Runtime.Serialization

Namespace NActions.NAgentGetPrintDevices.NModels.NResponseItems
    <DataContract(Name:="AgentGetPrintDevices_Response_PrintDevice")>
    Public Class PrintDevice
        Private _guid As String
        Private _description As String
        Private _address As String
        ''' <summary>
        ''' Holds 0 when never set; otherwise it is the data model's port copied unchanged.
        ''' </summary>
        Private _port As Integer
        Private _brightCode As EPrintDevice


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
        Public Property pDescription As String
            Get
                Return _description
            End Get
            Set(iDescription As String)
                _description = iDescription
            End Set
        End Property

        <DataMember()>
        Public Property pAddress As String
            Get
                Return _address
            End Get
            Set(iAddress As String)
                _address = iAddress
            End Set
        End Property
        <DataMember()>
        Public Property pPort As Integer
            Get
                Return _port
            End Get
            Set(iPort As Integer)
                _port = iPort
            End Set
        End Property
        ''' <summary>
        ''' Serialized as an EPrintDevice member under the property name pBrightCode, so renaming
        ''' the property changes what callers receive.
        ''' </summary>
        <DataMember()>
        Public Property pBrightCode As EPrintDevice
            Get
                Return _brightCode
            End Get
            Set(iBrightCode As EPrintDevice)
                _brightCode = iBrightCode
            End Set
        End Property

        Public Sub New()
        End Sub

    End Class
End Namespace
