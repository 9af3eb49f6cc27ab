' Serializable response that lists data source names. Each name is wrapped in a Database item, so
' the contract carries objects rather than bare strings. The filled constructor marks the state
' OK.
Imports BriroVia.NData.NModels
Imports BriroVia.NGeneral.NEnums
Imports System.Runtime.Serialization

Namespace NActions.NAgentGetDatabases.NModels
    <DataContract(Name:="AgentGetDatabases_Response")>
    Public Class Response
        Inherits NGeneral.NModels.Response
        Private _databases As List(Of NResponseItems.Database)

        <DataMember()>
        Public Property pDatabases As List(Of NResponseItems.Database)
            Get
                Return _databases
            End Get
            Set(iDatabases As List(Of NResponseItems.Database))
                _databases = iDatabases
            End Set
        End Property

        Public Sub New()
            ' Starts with an empty list, so pDatabases is not Nothing right after this
            ' constructor.
            MyBase.New()
            _databases = New List(Of NResponseItems.Database)
        End Sub

        Public Sub New(ByVal iDatabases As List(Of String))
            MyBase.New(EResponseState.OK)
            _databases = New List(Of NResponseItems.Database)

            ' Input order is kept: names A and B in give two items, with pName A and then B.
            For Each lItem As String In iDatabases
                Dim lDatabase As New NResponseItems.Database

                lDatabase.pName = lItem

                _databases.Add(lDatabase)
            Next
        End Sub

    End Class
End Namespace
