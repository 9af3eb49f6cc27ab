' Session-close request contract with no members of its own. The handler reads the session
' identifier from the base request.
Namespace NActions.NSessionClose.NModels
<Runtime.Serialization.DataContract(Name:="SessionClose_Request")>
Public Class Request
    Inherits NGeneral.NModels.Request
End Class
End Namespace
