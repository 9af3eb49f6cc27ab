' Session-close response that forwards a state, an optional code and an optional message to the
' base response. The handler only ever builds it with OK.
Namespace NActions.NSessionClose.NModels
<Runtime.Serialization.DataContract(Name:="SessionClose_Response")>
Public Class Response
    Inherits NGeneral.NModels.Response
    Public Sub New()
        MyBase.New()
    End Sub
    Public Sub New(iState As NGeneral.NEnums.EResponseState, Optional iCode As String = Nothing, Optional iMessage As String = Nothing)
        MyBase.New(iState, iCode, iMessage)
    End Sub
End Class
End Namespace
