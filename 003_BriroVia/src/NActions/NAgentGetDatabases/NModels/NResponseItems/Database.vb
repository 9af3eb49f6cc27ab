' Serializable item for one data source in the database response; pName holds a value name read
' from the registry, and nothing else is sent for each database.
Imports BriroVia.NData.NModels
Imports System.Runtime.Serialization

Namespace NActions.NAgentGetDatabases.NModels.NResponseItems
    <DataContract(Name:="AgentGetDatabases_Response_Database")>
    Public Class Database
        Private _name As String

        <DataMember()>
        Public Property pName As String
            Get
                Return _name
            End Get
            Set(iName As String)
                _name = iName
            End Set
        End Property

        Public Sub New()
        End Sub
    End Class

End Namespace
