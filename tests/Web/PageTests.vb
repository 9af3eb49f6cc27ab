Imports System.Net

Namespace Web
    <Collection("Web")>
    Public Class PageTests

        <Fact>
        Public Sub PageRendersControlsAndServesItsScriptsThroughScriptHandler()
            Dim lPage As String = WebHost.mText(WebHost.mRequest("/Default.aspx", "demo:demo"))
            Assert.Contains("bs-class=""Body""", lPage)
            Assert.Contains("bs-class=""NavigationMenu""", lPage)
            Assert.Contains("bs-class=""Gridview""", lPage)
            Assert.Contains("bs-class=""NavigationButton""", lPage)
            ' Collects every src or href that points at Script.bs; HtmlDecode turns the encoded
            ' &amp; in the attribute back into &, so each query is sent as the server expects it.
            Dim lUrls = Text.RegularExpressions.Regex.Matches(lPage, "(?:src|href)=""(/Script\.bs\?[^""]*)""").Cast(Of Text.RegularExpressions.Match).Select(Function(m) WebUtility.HtmlDecode(m.Groups(1).Value)).ToList
            ' Fetches each script and joins them, so the assertions can find content that comes
            ' from different scripts.
            Dim lScripts As String = String.Join(vbLf, lUrls.Select(Function(u) WebHost.mText(WebHost.mRequest(u, "demo:demo"))))
            Assert.Contains("BSGlobal", lScripts)
            Assert.Contains("sGridviewTable", lScripts)
            Assert.Contains(".sDefaultHide", lScripts)
            Assert.Contains("jQuery v1.11.2", lScripts)
        End Sub

        <Fact>
        Public Sub PageHandlerAnswersTheKeepAliveAndKeepsTheDeviceTypeInTheSession()
            ' One CookieContainer is shared by all three requests, so they carry the same session
            ' cookie and reach the same session.
            Dim lCookies As New CookieContainer
            ' Before any device type is posted, the page marks the device as not fixed.
            Assert.Contains("bs-settings-client-devicefixed=""false""", WebHost.mText(WebHost.mRequest("/Default.aspx", "demo:demo", Nothing, lCookies)))
            ' Page.bs, posted with cdt=3, answers a success JSON and stores that device type in
            ' the session.
            Assert.Equal("{""Success"":true}", WebHost.mText(WebHost.mRequest("/Page.bs", "demo:demo", "cdt=3", lCookies)))
            ' The next page load reads it back from the session and renders it as fixed, with type
            ' 3.
            Dim lPage As String = WebHost.mText(WebHost.mRequest("/Default.aspx", "demo:demo", Nothing, lCookies))
            Assert.Contains("bs-settings-client-devicefixed=""true""", lPage)
            Assert.Contains("bs-settings-client-devicetype=""3""", lPage)
        End Sub

        <Fact>
        Public Sub BasicModuleChallengesAndAcceptsOnlyTheKnownUser()
            ' With no credentials the module answers 401 with a Basic challenge for realm
            ' BrightSoftware.
            Using lResponse = WebHost.mRequest("/Default.aspx", Nothing)
                Assert.Equal(HttpStatusCode.Unauthorized, lResponse.StatusCode)
                Assert.Equal("BASIC Realm=BrightSoftware", lResponse.Headers("WWW-Authenticate"))
            End Using
            ' A known user with the wrong password is refused in the same way.
            Using lResponse = WebHost.mRequest("/Default.aspx", "demo:wrong")
                Assert.Equal(HttpStatusCode.Unauthorized, lResponse.StatusCode)
            End Using
            Using lResponse = WebHost.mRequest("/Default.aspx", "demo:demo")
                Assert.Equal(HttpStatusCode.OK, lResponse.StatusCode)
            End Using
            ' Another scheme is challenged too.
            Dim lBearer As HttpWebRequest = WebRequest.Create(WebHost.ADDRESS & "/Default.aspx")
            lBearer.KeepAlive = False
            lBearer.Headers("Authorization") = "Bearer abc"
            Dim lBearerResponse As HttpWebResponse
            ' GetResponse throws a WebException on a 401, so the response is taken from the
            ' exception; a WebException with no response is not caught.
            Try
                lBearerResponse = lBearer.GetResponse()
            Catch ex As WebException When ex.Response IsNot Nothing
                lBearerResponse = ex.Response
            End Try
            ' Disposes whichever response was obtained.
            Using lBearerResponse
                Assert.Equal(HttpStatusCode.Unauthorized, lBearerResponse.StatusCode)
            End Using
        End Sub

        <Fact>
        Public Sub SaveValidatesTheRequiredFieldAndShowsTheMessage()
            ' A save posted without a name fails the required-field check, which marks the field
            ' invalid and shows the message.
            Dim lFailed As String = WebHost.mText(WebHost.mPostBack("grpForm$btnSave$btnSavebtn"))
            Assert.Matches("id=""grpForm_txtName""[^>]*invalid=""1""", lFailed)
            Assert.Contains("sMessageDescription"">Fill in the required fields.<", lFailed)
            ' The group's worked-out classes are not kept over the postback.
            Assert.Contains("id=""grpForm_grpFormContent"" class=""sGroup sGroupForm """, lFailed)

            ' The name is posted through the "-content-visible" field and the price through the
            ' "-field" field; with both given, the save succeeds.
            Dim lSaved As String = WebHost.mText(WebHost.mPostBack("grpForm$btnSave$btnSavebtn", "grpForm$txtName-content-visible=Apple", "grpForm$numPrice-field=2.5"))
            Assert.Matches("id=""grpForm_txtName""[^>]*invalid=""0""", lSaved)
            Assert.Contains("sMessageDescription"">Saved Apple<", lSaved)
        End Sub

        <Fact>
        Public Sub NumberRefusesAValueBelowItsMinimum()
            ' A price of -3 is refused, per the test name as below the minimum, even though the
            ' name is given.
            Dim lPage As String = WebHost.mText(WebHost.mPostBack("grpForm$btnSave$btnSavebtn", "grpForm$txtName-content-visible=Apple", "grpForm$numPrice-field=-3"))
            Assert.Matches("id=""grpForm_numPrice""[^>]*invalid=""1""", lPage)
        End Sub

    End Class
End Namespace
