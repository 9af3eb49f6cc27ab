Imports System.Net

Namespace Web
    ''' <summary>
    ''' Serves the framework's web example (002_BRIGHTFramework/example) from its start command, the
    ''' xsp4 stand-in on 127.0.0.1:8901, for the tests of the "Web" collection; redis-server runs
    ''' beside it (.ci/run starts it).
    ''' </summary>
    Public Class WebHost
        Implements IDisposable

        Public Const ADDRESS As String = "http://127.0.0.1:8901"
        Private ReadOnly _process As Process

        Public Sub New()
            Dim lFolder As String = AppDomain.CurrentDomain.BaseDirectory
            Do Until IO.Directory.Exists(IO.Path.Combine(lFolder, "002_BRIGHTFramework"))
                lFolder = IO.Path.GetDirectoryName(lFolder.TrimEnd(IO.Path.DirectorySeparatorChar))
            Loop
            Dim lRoot As String = IO.Path.Combine(lFolder, "002_BRIGHTFramework", "example")
            _process = Process.Start(New ProcessStartInfo("mono", String.Format("""{0}"" --address 127.0.0.1 --port 8901 --root ""{1}""", IO.Path.Combine(lRoot, "bin", "Xsp4.exe"), lRoot)) With {.UseShellExecute = False})
            For i = 1 To 100
                Try
                    mRequest("/Default.aspx", Nothing)
                    Exit For
                Catch ex As WebException
                    Threading.Thread.Sleep(300)
                End Try
            Next
        End Sub

        Public Shared Function mRequest(iPath As String, iCredentials As String, Optional iForm As String = Nothing, Optional iCookies As CookieContainer = Nothing) As HttpWebResponse
            Dim lRequest As HttpWebRequest = WebRequest.Create(ADDRESS & iPath)
            lRequest.Timeout = 60000
            ' A new connection each time: the host's HttpListener closes idle ones after 15 s.
            lRequest.KeepAlive = False
            lRequest.CookieContainer = If(iCookies, New CookieContainer)
            If iCredentials IsNot Nothing Then lRequest.Headers("Authorization") = "Basic " & Convert.ToBase64String(Text.Encoding.UTF8.GetBytes(iCredentials))
            If iForm IsNot Nothing Then
                lRequest.Method = "POST"
                lRequest.ContentType = "application/x-www-form-urlencoded"
                Dim lData As Byte() = Text.Encoding.UTF8.GetBytes(iForm)
                Using lStream = lRequest.GetRequestStream() : lStream.Write(lData, 0, lData.Length) : End Using
            End If
            Try
                Return lRequest.GetResponse()
            Catch ex As WebException When ex.Response IsNot Nothing
                Return ex.Response
            End Try
        End Function

        Public Shared Function mText(iResponse As HttpWebResponse) As String
            Using lResponse As HttpWebResponse = iResponse, lReader As New IO.StreamReader(iResponse.GetResponseStream())
                Return lReader.ReadToEnd()
            End Using
        End Function

        ''' <summary>Loads the page, then posts it back as a browser does when iButton is clicked, with iFields filled in.</summary>
        Public Shared Function mPostBack(iButton As String, ParamArray iFields As String()) As HttpWebResponse
            Dim lCookies As New CookieContainer
            Return mPostBackFrom(mText(mRequest("/Default.aspx", "demo:demo", Nothing, lCookies)), lCookies, iButton, iFields)
        End Function

        ''' <summary>Posts iPage (in the session of iCookies) back as a browser does when iButton is clicked, with iFields filled in.</summary>
        Public Shared Function mPostBackFrom(iPage As String, iCookies As CookieContainer, iButton As String, ParamArray iFields As String()) As HttpWebResponse
            Dim lForm = mFields(iPage)
            For Each lField In iFields
                lForm(lField.Split({"="c}, 2)(0)) = lField.Split({"="c}, 2)(1)
            Next
            lForm(iButton) = ""
            Return mRequest("/Default.aspx", "demo:demo", String.Join("&", lForm.Select(Function(f) Uri.EscapeDataString(f.Key) & "=" & Uri.EscapeDataString(f.Value))), iCookies)
        End Function

        ''' <summary>The fields a browser posts from iPage: its named inputs, but no buttons and no file inputs.</summary>
        Public Shared Function mFields(iPage As String) As Dictionary(Of String, String)
            Dim lForm As New Dictionary(Of String, String)
            For Each lInput As Text.RegularExpressions.Match In Text.RegularExpressions.Regex.Matches(iPage, "<input([^>]*)>")
                Dim lName = Text.RegularExpressions.Regex.Match(lInput.Value, "name=""([^""]*)""")
                Dim lValue = Text.RegularExpressions.Regex.Match(lInput.Value, "value=""([^""]*)""")
                If lName.Success AndAlso Not Text.RegularExpressions.Regex.IsMatch(lInput.Value, "type=""(submit|button|image|file)""") Then lForm(lName.Groups(1).Value) = Net.WebUtility.HtmlDecode(lValue.Groups(1).Value)
            Next
            Return lForm
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            If Not _process.HasExited Then _process.Kill()
            _process.WaitForExit(5000)
        End Sub
    End Class

    <CollectionDefinition("Web")>
    Public Class WebCollection
        Implements ICollectionFixture(Of WebHost)
    End Class
End Namespace
