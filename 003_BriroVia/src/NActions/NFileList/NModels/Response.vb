' Returns the listed file names with an OK state; the parameterless constructor serves
' deserialization.
Imports System.Runtime.Serialization
Imports BriroVia.NGeneral.NEnums
Imports BriroVia.NGeneral.NModels

Namespace NActions.NFileList.NModels
    <DataContract(Name:="FileList_Response")>
    Public Class Response
        Inherits NGeneral.NModels.Response
        Public Sub New()

        End Sub

        Public Sub New(iFileNames As String())
            MyBase.New(EResponseState.OK)

            ' Stored as passed; an empty directory gives an empty array.
            pFileNames = iFileNames
        End Sub


#Region "01. Properties"
        <DataMember()>
        Public Property pFileNames As String()
#End Region
    End Class
End Namespace
