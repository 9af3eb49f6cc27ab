' Exception carrying the caller's validation text as its message, unchanged.
Namespace BRIGHT_Framework.BS_Exceptions
Public Class ExValidation
    Inherits Exception

    Public Sub New(ByVal iBericht As String)
        MyBase.New(iBericht)
    End Sub
End Class
End Namespace
