' Holds only the file name; the handler always looks in the TOCLIENT directory.
Imports System.Runtime.Serialization
Imports BriroVia.NGeneral.NModels

Namespace NActions.NFileToClient.NModels
    <DataContract(Name:="FileToClient_Request")>
    Public Class Request
        Inherits NGeneral.NModels.Request
        Public Sub New()

        End Sub

#Region "01. Properties"
        <DataMember()>
        Public Property pFileName As String
#End Region
    End Class
End Namespace
