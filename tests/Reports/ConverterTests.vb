Imports BRIGHT_Framework.NConverter
Imports DocumentFormat.OpenXml.Packaging
Imports DocumentFormat.OpenXml.Wordprocessing

Namespace Reports
    ''' <summary>
    ''' Putting this class in the "Reports" collection makes xUnit run it one test at a time with
    ''' the other report classes, never in parallel with them.
    ''' </summary>
    <Collection("Reports")>
    Public Class ConverterTests

        <Fact>
        Public Sub DocxGivesTheMainDocumentText()
            ' mTempPath gives a fresh GUID-based name for each call, so tests never collide on
            ' files. The files are left in the temp folder afterwards.
            Dim lPath As String = Pdf.mTempPath(".DOCX")
            ' The Using block disposes the package before it is read, so the main part is written
            ' to disk when Doc opens the path.
            Using lWord As WordprocessingDocument = WordprocessingDocument.Create(lPath, DocumentFormat.OpenXml.WordprocessingDocumentType.Document)
                lWord.AddMainDocumentPart().Document = New Document(New Body(
                    New Paragraph(New Run(New Text("Cow weighs"))), New Paragraph(New Run(New Text(" 612 kg")))))
            End Using

            ' The two paragraphs come back joined with no separator, and only the end gets a
            ' newline.
            Assert.Equal("Cow weighs 612 kg" & vbNewLine, New NDoc.Doc(lPath).pText)
        End Sub

        <Fact>
        Public Sub TxtGivesOneLinePerTextRunAndNothingForAMissingFile()
            Dim lPath As String = Pdf.mTempPath(".txt")
            ' The input has an empty line and a line that starts with a tab.
            IO.File.WriteAllText(lPath, "Cow" & vbCrLf & vbCrLf & vbTab & "Sheep")

            ' The empty line is dropped and the leading tab is trimmed, leaving one line per piece
            ' of text.
            Assert.Equal("Cow" & vbNewLine & "Sheep" & vbNewLine, New NTxt.Txt(lPath).pText)
            ' A file that does not exist yields an empty string instead of an exception.
            Assert.Equal("", New NTxt.Txt(lPath & ".missing").pText)
        End Sub

        <Fact>
        Public Sub HtmlLeavesOutScriptStyleAndComments()
            Dim lHtml As String = "<html><head><style>p {color: red}</style></head><body><!-- note -->" &
                                  "<p>Cow &amp; calf</p><script>var x = 1;</script><p>612 kg</p></body></html>"

            ' The entity is decoded, the style, script and comment contents vanish, and each
            ' paragraph ends in its own newline.
            Assert.Equal("Cow & calf" & vbNewLine & "612 kg" & vbNewLine, New NHtml.Html(lHtml).pText)
        End Sub

        <Fact>
        Public Sub PdfParserReadsLiteralStringsOfTextObjects()
            ' A minimal uncompressed stream with one text object. The escaped parentheses inside
            ' the literal string must come out as plain ones.
            Dim lPdf As String = "%PDF-1.4" & vbLf & "4 0 obj << /Length 60 >> stream" & vbLf &
                                 "BT /F1 12 Tf 72 712 Td (Cow \(calf\)) Tj ET" & vbLf & "endstream" & vbLf
            Dim lText As String = BRIGHT_Framework.PdfParser.ExtractTextFromPDFBytes(System.Text.Encoding.ASCII.GetBytes(lPdf))

            Assert.Contains("Cow (calf)", lText)
            ' Operators such as Tf must not leak into the extracted text.
            Assert.DoesNotContain("Tf", lText)
        End Sub

        ''' <summary>
        ''' A plain class with public read/write properties serves as the round-trip payload.
        ''' </summary>
        Public Class Scale
            Public Property Name As String
            Public Property Capacity As Integer
        End Class

        <Fact>
        Public Sub XmlSerializerSavesAndLoadsAFile()
            Dim lPath As String = Pdf.mTempPath(".xml")
            NXml.XmlSerializer.mSave(New Scale With {.Name = "Platform", .Capacity = 1500}, lPath)

            ' Loading by type must restore both the string and the integer property from the saved
            ' file.
            Dim lScale As Scale = NXml.XmlSerializer.mLoad(Of Scale)(lPath)
            Assert.Equal("Platform", lScale.Name)
            Assert.Equal(1500, lScale.Capacity)
        End Sub

    End Class
End Namespace
