' Bit test for 16-bit values: IsSet(8, 3) is True because 8 And (1 << 3) is nonzero.
Namespace BRIGHT_Framework.GetDocText.Doc
    Public Class BitUtils

        Protected Sub New()
        End Sub

        Public Shared Function IsSet(ByVal target As UInt16, ByVal bit As Byte) As Boolean

            Return ((target And (1 << bit)) > 0)

        End Function

    End Class
End Namespace
