' Data contract for the agent settings save. The hosting port and the server and client
' directories are the members the handler requires. The Boolean SSL and logging flags fall back to
' False when absent.
Namespace NActions.NAgentSaveSettings.NModels

    <Runtime.Serialization.DataContract(Name:="AgentSaveSettings_Request")>
    Public Class Request
        Inherits NGeneral.NModels.Request

        'Data members
        '--------------------------

        <Runtime.Serialization.DataMember()>
        Public Property pHostingPort As String
        <Runtime.Serialization.DataMember()>
        Public Property pHostingSsl As Boolean
        <Runtime.Serialization.DataMember()>
        Public Property pDirectoryToServer As String
        <Runtime.Serialization.DataMember()>
        Public Property pDirectoryToClient As String
        <Runtime.Serialization.DataMember()>
        Public Property pLogEnabled As Boolean

    End Class

End Namespace
