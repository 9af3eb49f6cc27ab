' Serializable response for the print template list. It converts data model templates into
' NResponseItems.PrintTemplate items, copying guid, description and template text, and marks the
' state OK.
Imports BriroVia.NData.NModels
Imports BriroVia.NGeneral.NEnums
Imports System.Runtime.Serialization

Namespace NActions.NAgentGetPrintTemplates.NModels
    <DataContract(Name:="AgentGetPrintTemplates_Response")>
    Public Class Response
        Inherits NGeneral.NModels.Response
        Private _printTemplates As List(Of NResponseItems.PrintTemplate)

        <DataMember()>
        Public Property pPrintTemplates As List(Of NResponseItems.PrintTemplate)
            Get
                Return _printTemplates
            End Get
            Set(iPrintTemplates As List(Of NResponseItems.PrintTemplate))
                _printTemplates = iPrintTemplates
            End Set
        End Property

        Public Sub New()
            ' Starts with an empty list, so pPrintTemplates is not Nothing. The base response
            ' keeps its default state here.
            _printTemplates = New List(Of NResponseItems.PrintTemplate)
        End Sub

        Public Sub New(ByVal iPrintTemplates As List(Of PrintTemplate))
            MyBase.New(EResponseState.OK)
            _printTemplates = New List(Of NResponseItems.PrintTemplate)

            ' One item per template, in input order: two templates in give two items out, and an
            ' empty input gives an empty list.
            For Each lItem As PrintTemplate In iPrintTemplates
                Dim lPrintTemplate As New NResponseItems.PrintTemplate
                lPrintTemplate.pGuid = lItem.pGuid
                lPrintTemplate.pDescription = lItem.pDescription
                lPrintTemplate.pTemplate = lItem.pTemplate

                _printTemplates.Add(lPrintTemplate)
            Next

        End Sub
    End Class
End Namespace
