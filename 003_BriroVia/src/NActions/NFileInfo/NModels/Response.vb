' Builds a file info reply from a FileInfo, with the state set to OK.
Imports System.Runtime.Serialization
Imports BriroVia.NGeneral.NEnums
Imports BriroVia.NGeneral.NModels

Namespace NActions.NFileInfo.NModels
    <DataContract(Name:="FileInfo_Response")>
    Public Class Response
        Inherits NGeneral.NModels.Response
        Public Sub New()

        End Sub

        Public Sub New(iFileInfo As IO.FileInfo)
            MyBase.New(EResponseState.OK)

            pFileExists = iFileInfo.Exists
            ' Name and length are filled only when the file exists; otherwise pFileName stays
            ' Nothing and pFileLength stays 0.
            If pFileExists Then
                pFileName = iFileInfo.Name
                pFileLength = CInt(iFileInfo.Length)
            End If
        End Sub


#Region "01. Properties"
        <DataMember()>
        Public Property pFileExists As Boolean

        <DataMember()>
        Public Property pFileName As String

        <DataMember()>
        Public Property pFileLength As Integer
#End Region
    End Class
End Namespace
