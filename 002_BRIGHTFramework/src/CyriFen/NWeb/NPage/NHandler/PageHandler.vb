' Answers client heartbeat posts. It reads an optional device type ("cdt") into
' Client.pDeviceType, logs an optional client error text ("e") and stamps the session with the
' current time. It then disables caching and writes {"Success":true}.
Imports System.Web
Imports BRIGHT_Framework.NWeb.NClient
Imports BRIGHT_Framework_Lib_Log
Imports BRIGHT_Framework.NWeb.NClient.NEnums

Namespace BRIGHT_Framework.NWeb.NPage.NHandler
  Public Class PageHandler
    Implements IHttpHandler, System.Web.SessionState.IRequiresSessionState

    Public Sub ProcessRequest(iContext As HttpContext) Implements IHttpHandler.ProcessRequest
      Try
        'Data
        If iContext.Request.Form.AllKeys.Contains("cdt") Then Client.pDeviceType = CType(CInt(iContext.Request.Form("cdt")), EDeviceType)
        If iContext.Request.Form.AllKeys.Contains("e") Then Log.mWrite(BRIGHT_Framework_Lib_Log.NEnums.EState.Error, iContext.Request.Form("e"))


        'Heartbeat
        iContext.Session("heartbeat") = DateTime.Now

        'Bypass Cache/Audit
        iContext.Response.Cache.SetCacheability(System.Web.HttpCacheability.NoCache)
        iContext.Response.Cache.SetExpires(DateTime.UtcNow.AddMinutes(-1))
        iContext.Response.Cache.SetNoStore()
        iContext.Response.Cache.SetNoServerCaching()

        Dim result = New With {.Success = True}
        iContext.Response.Write(Newtonsoft.Json.JsonConvert.SerializeObject(result, Newtonsoft.Json.Formatting.None))
        ' Response.End raises ThreadAbortException, which the empty catch below swallows so it is
        ' not logged as an error.
        iContext.Response.End()
      Catch ex_Thread As System.Threading.ThreadAbortException

      Catch ex As Exception
        Log.mWrite(BRIGHT_Framework_Lib_Log.NEnums.EState.Error, ex)
      End Try
    End Sub

    ''' <summary>
    ''' False makes ASP.NET use a new handler instance for each request.
    ''' </summary>
    Public ReadOnly Property IsReusable As Boolean Implements IHttpHandler.IsReusable
      Get
        Return False
      End Get
    End Property

  End Class
End Namespace
