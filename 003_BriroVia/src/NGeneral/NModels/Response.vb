Imports System.Runtime.Serialization
Imports BriroVia.NGeneral.NEnums

Namespace NGeneral.NModels
    ''' <summary>
    ''' Base of every action's response: its state, and a code and message when it failed.
    ''' </summary>
    <DataContract(Name:="Response")>
    Public Class Response
        Public Sub New()
        End Sub

        ''' <summary>
        ''' A code that is not a number, such as "FAILED", gives 0.
        ''' </summary>
        Public Sub New(iState As EResponseState, Optional iCode As String = Nothing, Optional iMessage As String = Nothing)
            pState = iState
            pCode = CInt(Val(iCode))
            pMessage = iMessage
        End Sub

        <DataMember> Public Property pState As EResponseState
        <DataMember> Public Property pCode As Integer
        <DataMember> Public Property pMessage As String
    End Class
End Namespace
