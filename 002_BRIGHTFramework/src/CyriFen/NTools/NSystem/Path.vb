Namespace BRIGHT_Framework.NTools.NSystem
    Public Class Path

        ''' <summary>
        ''' Only a leading "~\" is expanded, against the current working directory rather than the
        ''' executable folder. Null and other paths come back unchanged.
        ''' </summary>
        Public Shared Function mGetPath(iPath As String) As String
            Dim vPath As String = iPath


            If vPath IsNot Nothing Then
                'Als eerste teken een tilde staat, dan relatief ten opzichte van rootdir
                If vPath.StartsWith("~\") Then
                    vPath = System.IO.Path.Combine(Environment.CurrentDirectory, vPath.Substring(2))
                End If
            End If

            Return vPath
        End Function

    End Class
End Namespace
