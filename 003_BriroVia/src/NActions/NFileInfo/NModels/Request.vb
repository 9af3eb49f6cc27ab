' Names the file to look up and the EFileDirection whose directory the handler resolves it under.
Imports System.Runtime.Serialization
Imports BriroVia.NGeneral.NEnums
Imports BriroVia.NGeneral.NModels

Namespace NActions.NFileInfo.NModels
    <DataContract(Name:="FileInfo_Request")>
    Public Class Request
        Inherits NGeneral.NModels.Request
        Public Sub New()

        End Sub


#Region "01. Properties"
        <DataMember()>
        Public Property pFileDirection As EFileDirection

        <DataMember()>
        Public Property pFileName As String
#End Region
    End Class
End Namespace
