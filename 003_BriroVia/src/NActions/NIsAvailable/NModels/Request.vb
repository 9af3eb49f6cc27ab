' Empty availability request; only the base request members are serialized.
Imports System.Runtime.Serialization
Imports BriroVia.NGeneral.NModels

Namespace NActions.NIsAvailable.NModels
    <DataContract(Name:="IsAvailable_Request")>
    Public Class Request
        Inherits NGeneral.NModels.Request
        Public Sub New()

        End Sub
    End Class
End Namespace
