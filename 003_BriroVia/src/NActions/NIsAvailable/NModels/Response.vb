' Empty availability reply; its state comes from the base response members.
Imports System.Runtime.Serialization
Imports BriroVia.NGeneral.NModels

Namespace NActions.NIsAvailable.NModels
    <DataContract(Name:="IsAvailable_Response")>
    Public Class Response
        Inherits NGeneral.NModels.Response
        Public Sub New()

        End Sub
    End Class
End Namespace
