' Stand-in for Debian's xsp4 (mono-xsp4 4.2), which can't start under Debian's Mono 6.8: its server
' class holds fields of Mono.Security TLS types that Mono 6.8 no longer has. Same options as xsp4
' (--address, --port, --root); it serves one ASP.NET application at "/" from the root folder through
' System.Web's own runtime (ApplicationHost and HttpRuntime), with HttpListener taking the requests.
' The application's bin folder must hold this program (Xsp4.exe), as it does for xsp4's own host.
Imports System.Net
Imports System.Web
Imports System.Web.Hosting

''' <summary>
''' Accepts requests with HttpListener on the main thread and hands each one to a thread-pool
''' worker. The worker copies the request's body and headers into plain arrays and calls
''' Host.mProcess in the application's domain, which CreateApplicationHost made. There,
''' WorkerRequest feeds those values to HttpRuntime.ProcessRequest and collects the status, headers
''' and body into a Response, signalling pDone at EndOfRequest. mProcess waits up to two minutes for
''' that signal, removes any chunk framing and returns the serializable Response. mServe then drops
''' hop-by-hop headers, lets HttpListener set the length and framing, writes the buffered body and
''' closes the response in every case.
''' </summary>
Public Module Program
    Public Function Main(args As String()) As Integer
        Dim lAddress As String = "0.0.0.0", lPort As Integer = 8080, lRoot As String = Environment.CurrentDirectory
        For i = 0 To args.Length - 2
            Select Case args(i)
                Case "--address" : lAddress = args(i + 1)
                Case "--port" : lPort = CInt(args(i + 1))
                Case "--root" : lRoot = IO.Path.GetFullPath(args(i + 1))
            End Select
        Next
        Dim lHost As Host = CType(ApplicationHost.CreateApplicationHost(GetType(Host), "/", lRoot), Host)
        Dim lListener As New HttpListener
        lListener.Prefixes.Add(String.Format("http://{0}:{1}/", If(lAddress = "0.0.0.0", "*", lAddress), lPort))
        lListener.Start()
        Console.WriteLine("Listening on address: {0}, port: {1}, root: {2}", lAddress, lPort, lRoot)
        Do
            Dim lContext As HttpListenerContext = lListener.GetContext()
            Threading.ThreadPool.QueueUserWorkItem(Sub() mServe(lHost, lContext))
        Loop
    End Function

    Private Sub mServe(iHost As Host, iContext As HttpListenerContext)
        Try
            Dim lBody As New IO.MemoryStream
            iContext.Request.InputStream.CopyTo(lBody)
            Dim lHeaders As New List(Of String())
            For Each lKey As String In iContext.Request.Headers.AllKeys
                lHeaders.Add({lKey, iContext.Request.Headers(lKey)})
            Next
            Dim lResponse As Response = iHost.mProcess(iContext.Request.HttpMethod, iContext.Request.RawUrl, "HTTP/" & iContext.Request.ProtocolVersion.ToString, lHeaders.ToArray, lBody.ToArray, iContext.Request.RemoteEndPoint.Address.ToString, iContext.Request.RemoteEndPoint.Port, iContext.Request.LocalEndPoint.Address.ToString, iContext.Request.LocalEndPoint.Port)
            iContext.Response.StatusCode = lResponse.pStatus
            For Each lHeader In lResponse.pHeaders
                Select Case lHeader(0).ToLowerInvariant
                    Case "content-length", "transfer-encoding", "connection", "keep-alive"
                    Case "content-type" : iContext.Response.ContentType = lHeader(1)
                    Case "location" : iContext.Response.RedirectLocation = lHeader(1)
                    Case Else : iContext.Response.Headers.Add(lHeader(0), lHeader(1))
                End Select
            Next
            iContext.Response.ContentLength64 = lResponse.pBody.Length
            iContext.Response.OutputStream.Write(lResponse.pBody, 0, lResponse.pBody.Length)
        Catch ex As Exception
            Console.Error.WriteLine(ex)
            Try : iContext.Response.StatusCode = 500 : Catch : End Try
        Finally
            Try : iContext.Response.Close() : Catch : End Try
        End Try
    End Sub
End Module

<Serializable>
Public Class Response
    Public pStatus As Integer = 200
    Public pHeaders As New List(Of String())
    Public pBody As Byte()
End Class

''' <summary>Runs in the application's domain and hands each request to HttpRuntime.</summary>
Public Class Host
    Inherits MarshalByRefObject

    Public Overrides Function InitializeLifetimeService() As Object
        Return Nothing
    End Function

    Public Function mProcess(iVerb As String, iRawUrl As String, iVersion As String, iHeaders As String()(), iBody As Byte(), iRemoteAddress As String, iRemotePort As Integer, iLocalAddress As String, iLocalPort As Integer) As Response
        Dim lRequest As New WorkerRequest(iVerb, iRawUrl, iVersion, iHeaders, iBody, iRemoteAddress, iRemotePort, iLocalAddress, iLocalPort)
        HttpRuntime.ProcessRequest(lRequest)
        lRequest.pDone.WaitOne(TimeSpan.FromMinutes(2))
        lRequest.pResponse.pBody = lRequest.pOutput.ToArray
        If lRequest.pResponse.pHeaders.Any(Function(h) h(0).ToLowerInvariant = "transfer-encoding" AndAlso h(1).ToLowerInvariant.Contains("chunked")) Then
            lRequest.pResponse.pBody = mUnchunk(lRequest.pResponse.pBody)
        End If
        Return lRequest.pResponse
    End Function

    ''' <summary>The body of a chunked response without its chunk sizes (HttpListener frames the answer itself).</summary>
    Private Shared Function mUnchunk(iBody As Byte()) As Byte()
        Dim lResult As New IO.MemoryStream
        Dim lIndex As Integer = 0
        Do While lIndex < iBody.Length
            Dim lEnd As Integer = Array.IndexOf(iBody, CByte(10), lIndex)
            If lEnd < 0 Then Exit Do
            Dim lLine As String = Text.Encoding.ASCII.GetString(iBody, lIndex, lEnd - lIndex).Trim()
            If lLine.Length = 0 Then lIndex = lEnd + 1 : Continue Do
            Dim lSize As Integer = Convert.ToInt32(lLine.Split(";"c)(0), 16)
            If lSize = 0 Then Exit Do
            lResult.Write(iBody, lEnd + 1, lSize)
            lIndex = lEnd + 1 + lSize
        Loop
        Return lResult.ToArray
    End Function
End Class

Public Class WorkerRequest
    Inherits HttpWorkerRequest

    Private ReadOnly _verb, _rawUrl, _version, _path, _query, _remoteAddress, _localAddress As String
    Private ReadOnly _remotePort, _localPort As Integer
    Private ReadOnly _headers As String()()
    Private ReadOnly _body As Byte()
    Public ReadOnly pResponse As New Response
    Public ReadOnly pOutput As New IO.MemoryStream
    Public ReadOnly pDone As New Threading.ManualResetEvent(False)

    Public Sub New(iVerb As String, iRawUrl As String, iVersion As String, iHeaders As String()(), iBody As Byte(), iRemoteAddress As String, iRemotePort As Integer, iLocalAddress As String, iLocalPort As Integer)
        _verb = iVerb : _rawUrl = iRawUrl : _version = iVersion : _headers = iHeaders : _body = iBody
        _remoteAddress = iRemoteAddress : _remotePort = iRemotePort : _localAddress = iLocalAddress : _localPort = iLocalPort
        Dim lIndex As Integer = iRawUrl.IndexOf("?"c)
        _path = HttpUtility.UrlDecode(If(lIndex < 0, iRawUrl, iRawUrl.Substring(0, lIndex)))
        _query = If(lIndex < 0, "", iRawUrl.Substring(lIndex + 1))
    End Sub

    Public Overrides Function GetUriPath() As String
        Return _path
    End Function
    Public Overrides Function GetQueryString() As String
        Return _query
    End Function
    Public Overrides Function GetQueryStringRawBytes() As Byte()
        Return Text.Encoding.ASCII.GetBytes(_query)
    End Function
    Public Overrides Function GetRawUrl() As String
        Return _rawUrl
    End Function
    Public Overrides Function GetHttpVerbName() As String
        Return _verb
    End Function
    Public Overrides Function GetHttpVersion() As String
        Return _version
    End Function
    Public Overrides Function GetRemoteAddress() As String
        Return _remoteAddress
    End Function
    Public Overrides Function GetRemotePort() As Integer
        Return _remotePort
    End Function
    Public Overrides Function GetLocalAddress() As String
        Return _localAddress
    End Function
    Public Overrides Function GetLocalPort() As Integer
        Return _localPort
    End Function
    Public Overrides Function GetServerName() As String
        Return _localAddress
    End Function
    Public Overrides Function GetAppPath() As String
        Return HttpRuntime.AppDomainAppVirtualPath
    End Function
    Public Overrides Function GetAppPathTranslated() As String
        Return HttpRuntime.AppDomainAppPath
    End Function
    Public Overrides Function GetFilePath() As String
        Return _path
    End Function
    Public Overrides Function GetFilePathTranslated() As String
        Return MapPath(_path)
    End Function
    Public Overrides Function GetPathInfo() As String
        Return ""
    End Function
    Public Overrides Function MapPath(iVirtualPath As String) As String
        Dim lRelative As String = iVirtualPath.TrimStart("/"c).Replace("/"c, IO.Path.DirectorySeparatorChar)
        Return IO.Path.Combine(HttpRuntime.AppDomainAppPath, lRelative)
    End Function

    Private Function mGetHeader(iName As String) As String
        For Each lHeader In _headers
            If String.Equals(lHeader(0), iName, StringComparison.OrdinalIgnoreCase) Then Return lHeader(1)
        Next
        Return Nothing
    End Function
    Public Overrides Function GetKnownRequestHeader(iIndex As Integer) As String
        Return mGetHeader(GetKnownRequestHeaderName(iIndex))
    End Function
    Public Overrides Function GetUnknownRequestHeader(iName As String) As String
        Return mGetHeader(iName)
    End Function
    Public Overrides Function GetUnknownRequestHeaders() As String()()
        Return _headers.Where(Function(h) GetKnownRequestHeaderIndex(h(0)) < 0).ToArray
    End Function
    Public Overrides Function GetServerVariable(iName As String) As String
        If iName.StartsWith("HTTP_") Then Return mGetHeader(iName.Substring(5).Replace("_"c, "-"c))
        Return Nothing
    End Function
    Public Overrides Function GetPreloadedEntityBody() As Byte()
        Return _body
    End Function
    Public Overrides Function IsEntireEntityBodyIsPreloaded() As Boolean
        Return True
    End Function
    Public Overrides Function GetTotalEntityBodyLength() As Integer
        Return _body.Length
    End Function

    Public Overrides Sub SendStatus(iStatusCode As Integer, iStatusDescription As String)
        pResponse.pStatus = iStatusCode
    End Sub
    Public Overrides Sub SendKnownResponseHeader(iIndex As Integer, iValue As String)
        pResponse.pHeaders.Add({GetKnownResponseHeaderName(iIndex), iValue})
    End Sub
    Public Overrides Sub SendUnknownResponseHeader(iName As String, iValue As String)
        pResponse.pHeaders.Add({iName, iValue})
    End Sub
    Public Overrides Sub SendResponseFromMemory(iData() As Byte, iLength As Integer)
        pOutput.Write(iData, 0, iLength)
    End Sub
    Public Overrides Sub SendResponseFromFile(iFilename As String, iOffset As Long, iLength As Long)
        Dim lData As Byte() = IO.File.ReadAllBytes(iFilename)
        pOutput.Write(lData, CInt(iOffset), CInt(If(iLength < 0, lData.Length - iOffset, iLength)))
    End Sub
    Public Overrides Sub SendResponseFromFile(iHandle As IntPtr, iOffset As Long, iLength As Long)
        Throw New NotSupportedException()
    End Sub
    Public Overrides Sub FlushResponse(iFinalFlush As Boolean)
    End Sub
    Public Overrides Sub EndOfRequest()
        pDone.Set()
    End Sub
End Class
