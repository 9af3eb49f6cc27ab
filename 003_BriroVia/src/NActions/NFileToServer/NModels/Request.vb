' Carries an upload: the target file name and its full content as bytes, both of which the handler
' requires.
Imports System.Runtime.Serialization
Imports BriroVia.NGeneral.NModels

Namespace NActions.NFileToServer.NModels
    <DataContract(Name:="FileToServer_Request")>
    Public Class Request
        Inherits NGeneral.NModels.Request
        Public Sub New()

        End Sub

#Region "01. Properties"
        <DataMember()>
        Public Property pFileName As String

        <DataMember()>
        Public Property pFileContent As Byte()
#End Region
    End Class
End Namespace
