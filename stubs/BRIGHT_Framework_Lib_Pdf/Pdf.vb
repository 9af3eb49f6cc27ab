' Stand-in for the maker's PDF text library (BRIGHT_Framework_Lib_Pdf), which can't be had:
' hands the reading on to PdfPig.
Imports UglyToad.PdfPig

Public Class Pdf

    ''' <summary>
    ''' The text of every page of the PDF file at iPath, one line per page.
    ''' </summary>
    Public Shared Function mText(ByVal iPath As String) As String
        Dim lText As New System.Text.StringBuilder
        Using lDocument As PdfDocument = PdfDocument.Open(iPath)
            For Each lPage In lDocument.GetPages()
                lText.AppendLine(lPage.Text)
            Next
        End Using
        Return lText.ToString()
    End Function

End Class
