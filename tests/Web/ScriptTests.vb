Namespace Web
    ''' <summary>
    ''' The server side of what the controls' scripts send: the grid filter, a List's items asked by its
    ''' guid, a ribbon item's postback with the message's confirmation, a menu item's postback, and the
    ''' List's hidden fields and the File field's posted file.
    ''' </summary>
    <Collection("Web")>
    Public Class ScriptTests

        <Fact>
        Public Sub ScriptUrlsKeepTheBundleBeforeASignalrFile()
            ' The first file names an embedded script through a type in the framework, while the
            ' second is a bare path with no type; the JS type asks for a list of JavaScript
            ' addresses.
            Dim lUrls = BRIGHT_Framework.NWeb.NControls.NPage.NHandler.ScriptHandler.mGetWebResourceUrls(BRIGHT_Framework.NWeb.NControls.NPage.NHandler.ScriptHandler.EScriptType.JS, True,
                New BRIGHT_Framework.NWeb.NControls.NPage.NHandler.ScriptHandler.SScriptFile With {.FileName = "Page.js", .Type = GetType(BRIGHT_Framework.NWeb.NControls.NPage.NRender.ClientScript)},
                New BRIGHT_Framework.NWeb.NControls.NPage.NHandler.ScriptHandler.SScriptFile With {.FileName = "/signalr/hubs"})
            ' Two files give exactly two URLs. The typed file becomes a /Script.bs address
            ' carrying a d query, and the bare path comes back unchanged. It stays second, so the
            ' order of the files is kept.
            Assert.Equal(2, lUrls.Length)
            Assert.StartsWith("/Script.bs?d=", lUrls(0))
            Assert.Equal("/signalr/hubs", lUrls(1))
        End Sub

        <Fact>
        Public Sub GridHandlerFiltersWhateverTheCase()
            Dim lPage As String = WebHost.mText(WebHost.mRequest("/Default.aspx", "demo:demo"))
            ' The settings guid is read from the Gridview element of the page just rendered, so
            ' the request below addresses that grid.
            Dim lGuid As String = Text.RegularExpressions.Regex.Match(lPage, "bs-class=""Gridview"" bs-settings-guid=""([^""]+)""").Groups(1).Value
            ' The filter is sent in upper case as "ARTICLE 5", while the rows hold "Article ...".
            ' Asking for 30 rows from the first leaves room for every match.
            Dim lRows = Newtonsoft.Json.Linq.JObject.Parse(WebHost.mText(WebHost.mRequest("/Grid.bs?guid=" & lGuid & "&from=1&count=30&filter=ARTICLE%205", "demo:demo")))("Rows")
            ' Eleven titles match: "Article 5" and "Article 50" to "Article 59". "Article 15" does
            ' not contain "Article 5", so it stays out. The match ignores case.
            Assert.Equal({"Article 5", "Article 50", "Article 51", "Article 52", "Article 53", "Article 54", "Article 55", "Article 56", "Article 57", "Article 58", "Article 59"},
                         lRows.Select(Function(r) CStr(r("Cells")(0)("ContentValue"))).ToArray)
        End Sub

        <Fact>
        Public Sub GridHandlerAnswersAListsItemsByItsGuidUntilUnload()
            ' The guid-unique attribute belongs to the List control, not to the grid, but the same
            ' Grid.bs handler answers it.
            Dim lGuid As String = Text.RegularExpressions.Regex.Match(WebHost.mText(WebHost.mRequest("/Default.aspx", "demo:demo")), "bs-settings-guid-unique=""([^""]+)""").Groups(1).Value
            ' A List's guid answers with an Items array rather than Rows, here holding the three
            ' colours in this order.
            Dim lItems = Newtonsoft.Json.Linq.JObject.Parse(WebHost.mText(WebHost.mRequest("/Grid.bs?guid=" & lGuid, "demo:demo")))("Items")
            Assert.Equal({"Blue", "Green", "Red"}, lItems.Select(Function(i) CStr(i("Title"))).ToArray)
            ' The body of the unload response is read only so that mText disposes of the response.
            WebHost.mText(WebHost.mRequest("/Grid.bs?unload=" & lGuid, "demo:demo"))
            ' After unload the same guid gets an empty body, not the items again.
            Assert.Equal("", WebHost.mText(WebHost.mRequest("/Grid.bs?guid=" & lGuid, "demo:demo")))
        End Sub

        <Fact>
        Public Sub MenuItemPostsBackToTheMenusUniqueId()
            ' One cookie container carries the session from the page load into the postback, so
            ' the post is answered in the same session.
            Dim lCookies As New Net.CookieContainer
            Dim lPage As String = WebHost.mText(WebHost.mRequest("/Default.aspx", "demo:demo", Nothing, lCookies))
            Dim lTag As String = Text.RegularExpressions.Regex.Match(lPage, "<div[^>]*bs-class=""NavigationMenu""[^>]*>").Value
            ' The menu's settings sit HTML-encoded in an attribute, so they are decoded before the
            ' JSON is parsed.
            Dim lMenu = Newtonsoft.Json.Linq.JObject.Parse(Net.WebUtility.HtmlDecode(Text.RegularExpressions.Regex.Match(lTag, "bs-settings-json=""([^""]*)""").Groups(1).Value))
            ' Single fails the test unless exactly one menu item has the title Count.
            Dim lCount = lMenu("Items").Single(Function(i) CStr(i("Title")) = "Count")
            ' As the menu's script does, the event target is the menu's own Id and the argument is
            ' the item's Id. __LASTFOCUS is given as the button only so that it is posted empty
            ' and no submit button is sent.
            Assert.Contains("sMessageDescription"">60 articles<", WebHost.mText(WebHost.mPostBackFrom(lPage, lCookies, "__LASTFOCUS", "__EVENTTARGET=" & CStr(lMenu("Settings")("Id")), "__EVENTARGUMENT=" & CStr(lCount("Id")))))
        End Sub

        <Fact>
        Public Sub RibbonItemPostsBackAndYesAfterTheConfirmationLeavesOnlyOk()
            Dim lCookies As New Net.CookieContainer
            ' The ribbon item posts back with its unique id as the event target. __EVENTARGUMENT
            ' is passed as the button, so it goes out empty.
            Dim lConfirm As String = WebHost.mText(WebHost.mPostBackFrom(WebHost.mText(WebHost.mRequest("/Default.aspx", "demo:demo", Nothing, lCookies)), lCookies, "__EVENTARGUMENT", "__EVENTTARGET=rbnMain$ctl02$itmDelete"))
            Assert.Contains("sMessageDescription"">Delete the article?<", lConfirm)
            Assert.Contains("</html>", lConfirm)
            Assert.DoesNotContain("bs-id=""button-ok""", lConfirm)
            ' The yes button's client id is taken from the tag carrying bs-id button-yes. The
            ' pattern needs id to come before bs-id in that tag.
            Dim lYes As String = Text.RegularExpressions.Regex.Match(lConfirm, "id=""([^""]+)""[^>]*bs-id=""button-yes""").Groups(1).Value
            ' Underscores in the client id become dollars to form the control's name, and $btn
            ' names its inner submit. Posting that name empty counts as clicking yes.
            Dim lDeleted As String = WebHost.mText(WebHost.mPostBackFrom(lConfirm, lCookies, lYes.Replace("_", "$") & "$btn"))
            Assert.Contains("sMessageDescription"">Deleted<", lDeleted)
            ' Once answered, the confirmation is gone: the Deleted message offers only OK.
            Assert.Contains("bs-id=""button-ok""", lDeleted)
            Assert.DoesNotContain("bs-id=""button-yes""", lDeleted)
        End Sub

        <Fact>
        Public Sub SaveReadsTheListFieldsAndTheUploadedFile()
            Dim lCookies As New Net.CookieContainer
            ' The form starts from every named input the page posts, so its hidden fields travel
            ' with the multipart post too.
            Dim lForm = WebHost.mFields(WebHost.mText(WebHost.mRequest("/Default.aspx", "demo:demo", Nothing, lCookies)))
            lForm("grpForm$txtName-content-visible") = "Apple"
            ' The List's hidden fields hold bracketed values: Blue and Red checked, Red selected.
            lForm("grpForm$lstColoursChecked") = "[Blue][Red]"
            lForm("grpForm$lstColoursSelected") = "[Red]"
            ' An empty value under the save button's inner name marks it as the clicked submit.
            lForm("grpForm$btnSave$btnSavebtn") = ""
            ' A fresh GUID gives a boundary that is unlikely to occur inside any value.
            Dim lBoundary As String = "----" & Guid.NewGuid.ToString("N")
            Dim lBody As New Text.StringBuilder
            For Each lField In lForm
                ' Each field is its own part, and multipart values are sent raw, not URL-encoded.
                lBody.Append("--" & lBoundary & vbCrLf & "Content-Disposition: form-data; name=""" & lField.Key & """" & vbCrLf & vbCrLf & lField.Value & vbCrLf)
            Next
            ' The file part carries the File field's popup input name. Its filename is what the
            ' saved message reports.
            lBody.Append("--" & lBoundary & vbCrLf & "Content-Disposition: form-data; name=""grpForm_filPhoto-wPnlPopup_file_0""; filename=""photo.txt""" & vbCrLf & "Content-Type: text/plain" & vbCrLf & vbCrLf & "photo" & vbCrLf)
            ' The boundary followed by -- closes the multipart body.
            lBody.Append("--" & lBoundary & "--" & vbCrLf)
            ' The request is built by hand because mRequest only posts url-encoded forms.
            Dim lRequest As Net.HttpWebRequest = Net.WebRequest.Create(WebHost.ADDRESS & "/Default.aspx")
            lRequest.Method = "POST"
            lRequest.ContentType = "multipart/form-data; boundary=" & lBoundary
            lRequest.CookieContainer = lCookies
            lRequest.Headers("Authorization") = "Basic " & Convert.ToBase64String(Text.Encoding.UTF8.GetBytes("demo:demo"))
            Dim lData As Byte() = Text.Encoding.UTF8.GetBytes(lBody.ToString)
            Using lStream = lRequest.GetRequestStream() : lStream.Write(lData, 0, lData.Length) : End Using
            ' The message joins the name, the checked colours, the selected colour and the
            ' uploaded file's name.
            Assert.Contains("sMessageDescription"">Saved Apple, colours Blue Red (selected Red), photo photo.txt<", WebHost.mText(lRequest.GetResponse()))
        End Sub

    End Class
End Namespace
