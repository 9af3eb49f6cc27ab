' Provides one shared Null object through pValue, whose text form is an empty string; New stays
' public, so other instances can still be created.
Namespace BRIGHT_Framework.NTools.NType

    Public Class Null
        Private Shared INSTANCE As New Null()

        Public Sub New()
        End Sub

        Public Shared ReadOnly Property pValue As Null
            Get
                Return Null.INSTANCE
            End Get
        End Property

        Public Overrides Function ToString() As String
            Return ""
        End Function

    End Class

End Namespace
