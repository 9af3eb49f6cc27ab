Imports System.Web

Namespace BRIGHT_Framework.NMemory.NStorages
  ''' <summary>
  ''' Storage over HTTP cookies. Reads come from the incoming request's cookies, while writes and
  ''' removals are sent as cookies on the outgoing response. Outside an HTTP request with a cookie
  ''' collection, every operation does nothing.
  ''' </summary>
  Public Class Cookie
    Implements BRIGHT_Framework.NMemory.NInterfaces.IStorage

    ''' <summary>
    ''' A missing cookie or a missing HTTP context gives the default of GType. The cookie's string
    ''' value is converted to GType through Object, so any non-string GType depends on that
    ''' late-bound conversion.
    ''' </summary>
    Public Function mGet(Of GType)(iKey As String) As GType Implements BRIGHT_Framework.NMemory.NInterfaces.IStorage.mGet
      Dim iValue As GType = Nothing

      If HttpContext.Current IsNot Nothing AndAlso HttpContext.Current.Request IsNot Nothing AndAlso HttpContext.Current.Request.Cookies IsNot Nothing Then
        Dim cook As HttpCookie = HttpContext.Current.Request.Cookies(iKey)
        If cook IsNot Nothing Then
          iValue = CObj(cook.Value)
        End If
      End If

      Return iValue
    End Function

    ''' <summary>
    ''' Nothing deletes the cookie. Any other value is stored as its CStr text. No Expires is set,
    ''' so the browser keeps it only for the session.
    ''' </summary>
    Public Sub mSet(Of GType)(iKey As String, iValue As GType) Implements BRIGHT_Framework.NMemory.NInterfaces.IStorage.mSet
      If iValue Is Nothing Then
        mRemove(iKey)
        Exit Sub
      End If

      If HttpContext.Current IsNot Nothing AndAlso HttpContext.Current.Request IsNot Nothing AndAlso HttpContext.Current.Request.Cookies IsNot Nothing Then
        Dim cook As HttpCookie = New HttpCookie(iKey)
        cook.Value = CStr(CObj(iValue))
        HttpContext.Current.Response.Cookies.Set(cook)
      End If
    End Sub

    ''' <summary>
    ''' Deletes a cookie by sending an empty cookie with the same name whose expiry is one hour in
    ''' the past, which makes the browser discard it.
    ''' </summary>
    Public Sub mRemove(iKey As String) Implements BRIGHT_Framework.NMemory.NInterfaces.IStorage.mRemove
      If HttpContext.Current IsNot Nothing AndAlso HttpContext.Current.Request IsNot Nothing AndAlso HttpContext.Current.Request.Cookies IsNot Nothing Then
        Dim cook As HttpCookie = New HttpCookie(iKey)
        cook.Value = Nothing
        cook.Expires = System.DateTime.Now.AddSeconds(-3600)
        HttpContext.Current.Response.Cookies.Set(cook)
      End If
    End Sub

    ''' <summary>
    ''' Returns Nothing, not an empty list, when there is no request. Otherwise it returns only the
    ''' names of cookies sent with the current request.
    ''' </summary>
    Public Function mKeys() As Generic.IList(Of String) Implements BRIGHT_Framework.NMemory.NInterfaces.IStorage.mKeys
      Dim iKeys As Generic.IList(Of String) = Nothing

      If HttpContext.Current IsNot Nothing AndAlso HttpContext.Current.Request IsNot Nothing AndAlso HttpContext.Current.Request.Cookies IsNot Nothing Then
        iKeys = HttpContext.Current.Request.Cookies.AllKeys.ToList()
      End If

      Return iKeys
    End Function

    ''' <summary>
    ''' True only while an HTTP request with a cookie collection is being served.
    ''' </summary>
    Public Function mIsAvailableYN() As Boolean Implements BRIGHT_Framework.NMemory.NInterfaces.IStorage.mIsAvailableYN
      Dim yn As Boolean = False

      If HttpContext.Current IsNot Nothing AndAlso HttpContext.Current.Request IsNot Nothing AndAlso HttpContext.Current.Request.Cookies IsNot Nothing Then
        yn = True
      End If

      Return yn
    End Function
  End Class
End Namespace
