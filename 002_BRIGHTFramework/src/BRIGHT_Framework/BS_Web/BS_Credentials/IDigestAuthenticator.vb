Imports System.Security.Principal

Namespace BRIGHT_Framework.BS_Web.BS_Credentials
  ''' <summary>
  ''' In DigestAuthenticator, the challenge hashes username, realm and password, while
  ''' mAuthenticateUser checks no secret.
  ''' </summary>
  Public Interface IDigestAuthenticator
    Function mGetDigestChallenge(iUsername As String) As String
    Function mAuthenticateUser(iUsername As String) As IPrincipal
    Function mGetRealm() As String
  End Interface
End Namespace
