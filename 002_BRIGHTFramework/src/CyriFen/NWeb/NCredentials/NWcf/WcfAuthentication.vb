' Checks WCF user-name credentials against the single fixed pair given to the constructor.
' Validate throws ArgumentNullException when either value is missing and SecurityTokenException on
' a mismatch. It returns normally only on an exact match.
#Region "Basic authentication for WCF-Restful services"

Imports System.IdentityModel.Selectors
Imports System.IdentityModel.Tokens


Namespace BRIGHT_Framework.NWeb.NCredentials.NWcf
  Public Class WcfAuthentication
    Inherits System.IdentityModel.Selectors.UserNamePasswordValidator

    Private _username As String
    Private _password As String

    Public Sub New(iUsername As String, iPassword As String)
      _username = iUsername
      _password = iPassword
    End Sub


    Public Overrides Sub Validate(iUsername As String, iPassword As String)
      If iUsername Is Nothing Or iPassword Is Nothing Then Throw New ArgumentNullException("Both Username/Password are required")

      If iUsername <> _username Or iPassword <> _password Then
        Throw New SecurityTokenException("Unknown Username or Password")
      End If

    End Sub

  End Class
End Namespace
#End Region
