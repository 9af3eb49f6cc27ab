Imports System.Web

Namespace BRIGHT_Framework.NWeb.NClient
  ''' <summary>
  ''' The device type the browser reported (PageHandler, form field "cdt"), kept in the user's session.
  ''' </summary>
  Public Class Client
    Public Shared Property pDeviceType As NEnums.EDeviceType
      Get
        Dim lSession As SessionState.HttpSessionState = If(HttpContext.Current IsNot Nothing, HttpContext.Current.Session, Nothing)
        If lSession Is Nothing OrElse lSession("BS_FW_Client_DeviceType") Is Nothing Then Return NEnums.EDeviceType.NOTSET
        Return lSession("BS_FW_Client_DeviceType")
      End Get
      Set(value As NEnums.EDeviceType)
        If HttpContext.Current IsNot Nothing AndAlso HttpContext.Current.Session IsNot Nothing Then HttpContext.Current.Session("BS_FW_Client_DeviceType") = value
      End Set
    End Property

    ''' <summary>True once the browser has reported its device type.</summary>
    Public Shared ReadOnly Property pDeviceFixed As Boolean
      Get
        Return pDeviceType <> NEnums.EDeviceType.NOTSET
      End Get
    End Property
  End Class
End Namespace
