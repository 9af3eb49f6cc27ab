Imports System.Runtime.Serialization
Imports BriroVia.NGeneral.NEnums
Imports BriroVia.NGeneral.NModels

Namespace NActions.NFileToClient.NModels
    ''' <summary>
    ''' The explicit contract name FileToClient_Response keeps this type's serialized name apart
    ''' from its base class, which is also called Response.
    ''' </summary>
    <DataContract(Name:="FileToClient_Response")>
    Public Class Response
        Inherits NGeneral.NModels.Response
        ''' <summary>
        ''' Leaves both file properties Nothing and sets no response state of its own.
        ''' </summary>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' Always marks the response OK through the base constructor, then stores the name and
        ''' bytes as given, without checking either.
        ''' </summary>
        Public Sub New(iFileName As String, iFileContent As Byte())
            MyBase.New(EResponseState.OK)

            pFileName = iFileName
            ' The entire file content travels in this one message.
            pFileContent = iFileContent
        End Sub


#Region "01. Properties"
        <DataMember()>
        Public Property pFileName As String

        <DataMember()>
        Public Property pFileContent As Byte()
#End Region
    End Class
End Namespace
