' Returns the call stack as text, starting at the caller of mGetStack, or the exception's own
' trace if capturing it throws.
Imports System.Diagnostics

Namespace BRIGHT_Framework.NTools.NApplication

    Public Class Stack

        Public Shared Function mGetStack() As String
            Dim result As String = Nothing

            Try
                Dim st = New StackTrace(1, True)
                result = st.ToString()
            Catch ex As Exception
                result = ex.StackTrace
            End Try

            Return result
        End Function

    End Class

End Namespace
