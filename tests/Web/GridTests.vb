Imports Newtonsoft.Json.Linq

Namespace Web
    <Collection("Web")>
    Public Class GridTests

        ''' <summary>
        ''' Each call loads Default.aspx again and returns the Gridview's settings GUID from it; the
        ''' last assertion of the paging test relies on this to get a new grid.
        ''' </summary>
        Private Shared Function mGuid() As String
            Dim lPage As String = WebHost.mText(WebHost.mRequest("/Default.aspx", "demo:demo"))
            Return Text.RegularExpressions.Regex.Match(lPage, "bs-class=""Gridview"" bs-settings-guid=""([^""]+)""").Groups(1).Value
        End Function

        <Fact>
        Public Sub GridHandlerPagesTheRowsKeptInTheCache()
            Dim lGuid As String = mGuid()
            ' With from=0 and count=3, the rows are the header and two records, while RowCount
            ' stays 61 whatever the page size.
            Dim lFirst = JObject.Parse(WebHost.mText(WebHost.mRequest("/Grid.bs?guid=" & lGuid & "&from=0&count=3", "demo:demo")))
            Assert.Equal(61, CInt(lFirst("RowCount")))
            Assert.Equal({"HEADER", "RECORD", "RECORD"}, lFirst("Rows").Select(Function(r) CStr(r("RowType"))).ToArray)
            Assert.Equal("Name", CStr(lFirst("Rows")(0)("Cells")(0)("ContentValue")))

            ' From counts rows with the header at 0, so with from=21 and count=20 the rows run
            ' from Article 21 to Article 40.
            Dim lSecond = JObject.Parse(WebHost.mText(WebHost.mRequest("/Grid.bs?guid=" & lGuid & "&from=21&count=20", "demo:demo")))
            Assert.Equal(20, lSecond("Rows").Count)
            Assert.Equal("Article 21", CStr(lSecond("Rows")(0)("Cells")(0)("ContentValue")))
            Assert.Equal("Article 40", CStr(lSecond("Rows")(19)("Cells")(0)("ContentValue")))
            ' Without a count every row of a new grid comes.
            Assert.Equal(61, JObject.Parse(WebHost.mText(WebHost.mRequest("/Grid.bs?guid=" & mGuid() & "&from=0", "demo:demo")))("Rows").Count)
        End Sub

        <Fact>
        Public Sub GridHandlerUnloadRemovesTheTable()
            Dim lGuid As String = mGuid()
            ' The first request loads the table into the cache, so that the unload has something
            ' to remove.
            Assert.Equal(61, CInt(JObject.Parse(WebHost.mText(WebHost.mRequest("/Grid.bs?guid=" & lGuid & "&from=0&count=3", "demo:demo")))("RowCount")))
            WebHost.mText(WebHost.mRequest("/Grid.bs?unload=" & lGuid, "demo:demo"))
            ' Once the table is unloaded, the handler answers an empty body for that GUID.
            Assert.Equal("", WebHost.mText(WebHost.mRequest("/Grid.bs?guid=" & lGuid & "&from=0&count=3", "demo:demo")))
        End Sub

        <Fact>
        Public Sub ExportCsvDownloadsTheGridAsAFile()
            ' The export button's postback name, with $ between the group, the field and the
            ' button.
            Using lResponse = WebHost.mPostBack("grdArticles$grdArticles-export-csv$grdArticles-export-csvbtn")
                Assert.Equal("text/csv", lResponse.ContentType)
                Assert.StartsWith("attachment; filename=""Export-", lResponse.Headers("content-disposition"))
                ' Splits on CRLF or LF and drops empty lines, so a trailing newline adds no line;
                ' the 61 lines are the header plus Article 1 to Article 60.
                Dim lLines As String() = WebHost.mText(lResponse).Split({vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries)
                ' Every value is quoted and followed by a semicolon, the last one included.
                Assert.Equal("""Name"";""Price"";", lLines(0))
                Assert.Equal("""Article 1"";""1.5"";", lLines(1))
                Assert.Equal(61, lLines.Length)
            End Using
        End Sub

        <Fact>
        Public Sub ExportPdfDownloadsTheGridsRows()
            ' The PDF is saved to a temp file and its text is extracted; \s+ allows any spacing
            ' between the columns.
            Dim lPath As String = Reports.Pdf.mTempPath(".pdf")
            Using lResponse = WebHost.mPostBack("grdArticles$grdArticles-export-pdf$grdArticles-export-pdfbtn"), lFile = IO.File.Create(lPath)
                Assert.Equal("application/pdf", lResponse.ContentType)
                lResponse.GetResponseStream().CopyTo(lFile)
            End Using
            Dim lText As String = Reports.Pdf.mText(lPath)
            Assert.Matches("Name\s+Price", lText)
            Assert.Matches("Article 1\s+1\.5", lText)
            Assert.Contains("Article 60", lText)
        End Sub

    End Class
End Namespace
