Imports System.Runtime.Serialization

Namespace NGeneral.NModels
    ''' <summary>
    ''' Base of every action's request: the credentials checked on each call, and the session that
    ''' most actions require.
    ''' </summary>
    <DataContract(Name:="Request")>
    Public Class Request
        <DataMember> Public Property pCredentialsUsername As String
        <DataMember> Public Property pCredentialsPassword As String
        <DataMember> Public Property pSessionGUID As String
    End Class
End Namespace
