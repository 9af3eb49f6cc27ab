Imports System.Security.Principal

Namespace BRIGHT_Framework.BS_Web.BS_Credentials
  Public Interface IBasicAuthenticator
    ''' <summary>
    ''' In DigestAuthenticator, iPassword must be in MD5 form; Nothing means the credentials were
    ''' rejected.
    ''' </summary>
    Function mAuthenticateBasicUser(iUsername As String, iPassword As String) As System.Security.Principal.IPrincipal
  End Interface
End Namespace
