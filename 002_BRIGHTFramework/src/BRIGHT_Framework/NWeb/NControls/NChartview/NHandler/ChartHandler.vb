Imports System.Web

Namespace BRIGHT_Framework.NWeb.NControls.NChartview.NHandler
  ''' <summary>
  ''' Answers a chart's picture and image map as JSON through Chartview.mWrite. The query keys are guid,
  ''' width and height.
  ''' </summary>
  Public Class ChartHandler
    Implements System.Web.IHttpHandler

    Public Sub ProcessRequest(ByVal iContext As HttpContext) Implements System.Web.IHttpHandler.ProcessRequest
      Chartview.mWrite(iContext)
    End Sub

    Public ReadOnly Property IsReusable() As Boolean Implements System.Web.IHttpHandler.IsReusable
      Get
        Return False
      End Get
    End Property
  End Class
End Namespace
