' Serves grid data to the client by either clearing cached entries or streaming rows as JSON.
' ProcessRequest chooses between the two on whether an "unload" key is present. mLoad looks up a
' cached render table by guid and falls back to the list stored under the same guid. Optional
' paging, filter and group parameters are parsed leniently and passed to the table's JSON writer.
Imports System.IO
Imports System.Web
Imports Newtonsoft.Json

Namespace BRIGHT_Framework.NWeb.NControls.NGridview.NHandler
  ''' <summary>
  ''' Streams cached render table data as JSON. The query keys are unload, guid, from, count, filter
  ''' and groups. A List's guid (bs-settings-guid-unique) gets the List's items as it stored them.
  ''' </summary>
  Public Class GridHandler
    Implements System.Web.IHttpHandler

    Public Sub ProcessRequest(ByVal iContext As HttpContext) Implements System.Web.IHttpHandler.ProcessRequest
      ' Exceptions are logged and swallowed, so the client receives only what was written before
      ' the failure.
      Try
        If iContext.Request.QueryString.AllKeys.Contains("unload") Then
          mCleanup(iContext)
        Else
          mLoad(iContext)
        End If
      Catch ex As Exception
        BRIGHT_Framework_Lib_Log.Log.mWrite(BRIGHT_Framework_Lib_Log.NEnums.EState.failed, ex)
      End Try
    End Sub

    Private Sub mCleanup(ByVal iContext As HttpContext)
      ' A value such as "a,,b" clears a and b, and the empty entry between them is skipped.
      Dim lcGuids() As String = iContext.Request.QueryString("unload").Split(",")
      For Each lcGuid As String In lcGuids
        If Not String.IsNullOrEmpty(lcGuid) Then
          ' Both storage keys are cleared for each guid because a guid may identify either a
          ' render table or a cached list.
          NMemory.Storage.pCache.mListRemove(NRender.Table.pStorageKey(lcGuid), Nothing)
          NMemory.Storage.pCache.mListRemove(CacheControl.pStorageKey(lcGuid), Nothing)
        End If
      Next
    End Sub

    Private Sub mLoad(ByVal iContext As HttpContext)
      Dim liRenderTable As NRender.Table = NRender.Table.pStorageTable(iContext.Request.QueryString("guid"))
      If liRenderTable Is Nothing Then
        ' When no render table is found, the stored list text is written out as it is.
        iContext.Response.Write(CacheControl.pStorage(iContext.Request.QueryString("guid"), "list"))
        Return
      End If

      ' -1 means the parameter is absent or not numeric, and it is passed on unchanged.
      Dim llFrom As Long = -1
      If (iContext.Request.QueryString.AllKeys.Contains("from") AndAlso IsNumeric(iContext.Request.QueryString("from"))) Then
        llFrom = CLng(iContext.Request.QueryString("from"))
      End If

      Dim llCount As Long = -1
      If (iContext.Request.QueryString.AllKeys.Contains("count") AndAlso IsNumeric(iContext.Request.QueryString("count"))) Then
        llCount = CLng(iContext.Request.QueryString("count"))
      End If

      Dim lcFilter As String = Nothing
      If (iContext.Request.QueryString.AllKeys.Contains("filter")) Then
        lcFilter = iContext.Request.QueryString("filter")
      End If

      Dim lazGroupIds As Integer() = Nothing
      If (iContext.Request.QueryString.AllKeys.Contains("groups")) Then
        Dim lacGroupIds As String() = iContext.Request.QueryString("groups").Split("|")
        ' "3|x|7" yields {3, 7}, because non-numeric entries are dropped.
        lazGroupIds = (From lcGroupId As String In lacGroupIds Where IsNumeric(lcGroupId) Select CInt(lcGroupId)).ToArray
      End If

      ' Disposing both writers flushes the JSON into the response stream.
      Using lWriter As New StreamWriter(iContext.Response.OutputStream, iContext.Response.ContentEncoding)
        Using lJsonWriter As New JsonTextWriter(lWriter)
          liRenderTable.mGetJSON(lJsonWriter, True, llFrom, llCount, lcFilter, lazGroupIds)
        End Using
      End Using
    End Sub

    Public ReadOnly Property IsReusable() As Boolean Implements System.Web.IHttpHandler.IsReusable
      Get
        ' Each request gets a new handler instance.
        Return False
      End Get
    End Property
  End Class
End Namespace
