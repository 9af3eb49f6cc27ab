Namespace Reports
    ''' <summary>
    ''' Reads a PDF back with poppler's pdftotext, a reader outside the framework.
    ''' </summary>
    Friend Module Pdf
        ''' <summary>
        ''' The text of all pages, each ended by a form feed, or of page iPage alone; iMode "-bbox" gives each word with its box.
        ''' </summary>
        Friend Function mText(ByVal iPath As String, Optional ByVal iPage As Integer = 0, Optional ByVal iMode As String = "-layout") As String
            Dim lInfo As New ProcessStartInfo("pdftotext", If(iPage > 0, "-f " & iPage & " -l " & iPage & " ", "") & iMode & " """ & iPath & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True}
            Using lProcess As Process = Process.Start(lInfo)
                Dim lText As String = lProcess.StandardOutput.ReadToEnd()
                lProcess.WaitForExit()
                Return lText
            End Using
        End Function

        Friend Function mTempPath(ByVal iExtension As String) As String
            Return IO.Path.Combine(IO.Path.GetTempPath(), "bright-" & Guid.NewGuid().ToString("N") & iExtension)
        End Function
    End Module
End Namespace
