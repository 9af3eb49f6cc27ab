Namespace Reports
    ''' <summary>
    ''' Reads a PDF back with poppler's pdftotext, a reader outside the framework.
    ''' </summary>
    Friend Module Pdf
        Friend Function mText(ByVal iPath As String) As String
            Dim lInfo As New ProcessStartInfo("pdftotext", "-layout """ & iPath & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True}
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
