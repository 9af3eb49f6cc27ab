' Implements Basic authentication as an HTTP module. Init stores the application, and the
' WithEvents field hooks two handlers to it. AuthenticateRequest decodes an "Authorization: Basic"
' header, passes the name and password to the subclass's mIsValid, and on success sets a
' GenericPrincipal. EndRequest adds a WWW-Authenticate challenge to every 401 response.
#Region "Basic authentication for web applications, e.g. ASMX and WEBMETHOD calls"

Imports System.Web
Imports System.Security.Principal

Namespace BRIGHT_Framework.NWeb.NCredentials
  Public MustInherit Class BasicAuthentication
    Implements IHttpModule


    Private _realm As String = "BrightSoftware"
    Private WithEvents _application As HttpApplication = Nothing


    Public Sub Init(context As HttpApplication) Implements System.Web.IHttpModule.Init
      ' Assigning the WithEvents field attaches both Handles methods to this application's events.
      _application = context

    End Sub
    Public Sub Dispose() Implements System.Web.IHttpModule.Dispose
    End Sub
    Private Sub hOnAuthenticationRequest(iSender As Object, iEventArgs As EventArgs) Handles _application.AuthenticateRequest
      ' Requests already authenticated by another module keep their user unchanged.
      If (Not _application.Request.IsAuthenticated) Then
        Dim authHeader As String = _application.Request.ServerVariables("HTTP_AUTHORIZATION")
        If (authHeader IsNot Nothing) AndAlso authHeader.StartsWith("Basic ", StringComparison.OrdinalIgnoreCase) Then

          ' Substring(6) skips the six-character "Basic " scheme prefix. Invalid base64 leaves
          ' the request unauthenticated.
          Dim userpass As String
          Try
            userpass = Base64Decode(authHeader.Substring(6))
          Catch ex As Exception
            Return
          End Try
          ' The split breaks at the first colon only, so the password may contain colons.
          Dim usernameAndPassword() As String = userpass.Split(New Char() {":"c}, 2)

          If (usernameAndPassword.Length >= 2) AndAlso mIsValid(usernameAndPassword(0), usernameAndPassword(1)) Then
            ' The principal gets an empty role list, so any role check on it fails.
            _application.Context.User = New GenericPrincipal(New GenericIdentity(usernameAndPassword(0)), {})
          End If
        End If
      End If
    End Sub
    Private Sub hOnEndRequest(iSender As Object, iEventArgs As EventArgs) Handles _application.EndRequest
      If (_application.Response.StatusCode = 401) Then
        _application.Response.AddHeader("WWW-Authenticate", "BASIC Realm=" & _realm)
      End If
    End Sub

    ''' <summary>
    ''' Decodes base64 and then UTF-8. Any failure is rethrown as a new Exception, which the caller
    ''' catches, leaving the request anonymous.
    ''' </summary>
    Private Function Base64Decode(ByVal EncodedData As String) As String
      Dim base64 As String = Nothing
      Try
        Dim encoder As System.Text.Decoder = New System.Text.UTF8Encoding().GetDecoder()
        Dim todecode_byte As Byte() = Convert.FromBase64String(EncodedData)
        Dim charCount As Integer = encoder.GetCharCount(todecode_byte, 0, todecode_byte.Length)
        Dim decoded_char As Char() = New Char(charCount - 1) {}
        encoder.GetChars(todecode_byte, 0, todecode_byte.Length, decoded_char, 0)


        base64 = New String(decoded_char)
      Catch ex As System.Exception
        Throw New Exception("Error in base64Decode" & ex.Message)
      End Try
      Return base64
    End Function
    ''' <summary>
    ''' Subclasses decide whether a decoded name and password are accepted. Returning False leaves
    ''' the request anonymous.
    ''' </summary>
    Protected MustOverride Function mIsValid(ByVal iUsername As String, ByVal iPassword As String) As Boolean
  End Class
End Namespace
#End Region
