' Upload reply with no data of its own, just the state, code and message forwarded to the base
' response.
Imports System.Runtime.Serialization
Imports BriroVia.NGeneral.NEnums
Imports BriroVia.NGeneral.NModels

Namespace NActions.NFileToServer.NModels
    <DataContract(Name:="FileToServer_Response")>
    Public Class Response
        Inherits NGeneral.NModels.Response
        Public Sub New()

        End Sub

        Public Sub New(iState As EResponseState, Optional iCode As String = Nothing, Optional iMessage As String = Nothing)
            MyBase.New(iState, iCode, iMessage)

        End Sub
    End Class
End Namespace
