Imports Newtonsoft.Json.Linq

Namespace Web
    ''' <summary>
    ''' Shares the "Web" xUnit collection with the grid and page tests.
    ''' </summary>
    <Collection("Web")>
    Public Class ChartTests

        <Fact>
        Public Sub ChartHandlerAnswersThePictureAndItsMap()
            Dim lPage As String = WebHost.mText(WebHost.mRequest("/Default.aspx", "demo:demo"))
            ' The chart's settings GUID is taken from the rendered page; if no Chartview is found,
            ' the value is empty.
            Dim lGuid As String = Text.RegularExpressions.Regex.Match(lPage, "bs-class=""Chartview"" bs-settings-guid=""([^""]+)""").Groups(1).Value
            ' Chart.bs answers with JSON holding a "usemap" HTML image map and the "path" of the
            ' picture.
            Dim lAnswer = JObject.Parse(WebHost.mText(WebHost.mRequest("/Chart.bs?guid=" & lGuid & "&width=600&height=300", "demo:demo")))

            ' Each area gives left, top, right and bottom in image pixels; group 5 is its tooltip.
            Dim lAreas = Text.RegularExpressions.Regex.Matches(CStr(lAnswer("usemap")), "<area shape=""rect"" coords=""(\d+),(\d+),(\d+),(\d+)"" title=""([^""]*)""")
            Assert.StartsWith("<map name=""" & lGuid & """", CStr(lAnswer("usemap")))
            Assert.Equal(8, lAreas.Count)
            Dim lLast = lAreas(7).Groups
            Assert.Equal("Article: Article 2" & vbLf & "Quarter: Q4" & vbLf & "Amount: 50", lLast(5).Value)

            Using lResponse = WebHost.mRequest(CStr(lAnswer("path")), "demo:demo"), lImage As New Drawing.Bitmap(lResponse.GetResponseStream())
                Assert.Equal(New Drawing.Size(600, 300), lImage.Size)
                ' Samples the middle of the last area; for example, coords 500,100,540,300 give
                ' pixel (520, 200), with integer division rounding down.
                Dim lColour = lImage.GetPixel((CInt(lLast(1).Value) + CInt(lLast(3).Value)) \ 2, (CInt(lLast(2).Value) + CInt(lLast(4).Value)) \ 2)
                Assert.Equal(Drawing.Color.Orange.ToArgb, lColour.ToArgb)
            End Using
        End Sub

    End Class
End Namespace
