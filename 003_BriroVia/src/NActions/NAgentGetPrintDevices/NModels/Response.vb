' Serializable response for the print device list. It converts data model devices into
' NResponseItems.PrintDevice items and marks the state OK.
Imports BriroVia.NGeneral.NEnums
Imports System.Runtime.Serialization

Namespace NActions.NAgentGetPrintDevices.NModels
    <DataContract(Name:="AgentGetPrintDevices_Response")>
    Public Class Response
        Inherits NGeneral.NModels.Response
        Private _printDevices As List(Of NResponseItems.PrintDevice)

        <DataMember()>
        Public Property pPrintDevices As List(Of NResponseItems.PrintDevice)
            Get
                Return _printDevices
            End Get
            Set(iPrintDevices As List(Of NResponseItems.PrintDevice))
                _printDevices = iPrintDevices
            End Set
        End Property

        Public Sub New()
            ' Starts with an empty list, so pPrintDevices is not Nothing. The base response keeps
            ' its default state here.
            _printDevices = New List(Of NResponseItems.PrintDevice)
        End Sub

        Public Sub New(ByVal iPrintDevices As List(Of NData.NModels.PrintDevice))
            MyBase.New(EResponseState.OK)

            _printDevices = New List(Of NResponseItems.PrintDevice)
            ' One item per device, in input order: two devices in give two items, each with guid,
            ' description, address, port and code copied over.
            For Each lItem As NData.NModels.PrintDevice In iPrintDevices
                Dim lPrintDevice As New NResponseItems.PrintDevice

                lPrintDevice.pGuid = lItem.pGuid
                lPrintDevice.pDescription = lItem.pDescription
                lPrintDevice.pAddress = lItem.pAddress
                lPrintDevice.pPort = lItem.pPort
                lPrintDevice.pBrightCode = lItem.pBrightCode

                _printDevices.Add(lPrintDevice)
            Next
        End Sub
    End Class
End Namespace
