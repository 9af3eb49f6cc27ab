' Carries only the direction whose directory is listed; the handler rejects anything but TOSERVER
' or TOCLIENT.
Imports System.Runtime.Serialization
Imports BriroVia.NGeneral.NEnums
Imports BriroVia.NGeneral.NModels

Namespace NActions.NFileList.NModels
    <DataContract(Name:="FileList_Request")>
    Public Class Request
        Inherits NGeneral.NModels.Request
        Public Sub New()

        End Sub

#Region "01. Properties"
        <DataMember()>
        Public Property pFileDirection As EFileDirection
#End Region
    End Class
End Namespace
