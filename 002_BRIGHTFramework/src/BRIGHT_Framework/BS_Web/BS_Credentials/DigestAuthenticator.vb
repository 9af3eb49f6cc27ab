Imports System.Security.Principal

Namespace BRIGHT_Framework.BS_Web.BS_Credentials
  ''' <summary>
  ''' Resolves users through the injected IDigestUserList and turns a found user into a
  ''' GenericPrincipal. Every public lookup goes through GetPasswordAndRoles, so a user counts as
  ''' known only when exactly one list entry has that name.
  ''' </summary>
  Public Class DigestAuthenticator
    Implements IDigestAuthenticator
    Implements IBasicAuthenticator

    ''' <summary>
    ''' Queried afresh on every lookup, so changes to the underlying list show up on the next call.
    ''' </summary>
    Private _digestUserList As IDigestUserList
    Private _realm As String

    ''' <summary>
    ''' Neither argument is checked here; a Nothing user list only fails later, when
    ''' GetPasswordAndRoles reads it.
    ''' </summary>
    Public Sub New(iRealm As String, iDigestUserList As IDigestUserList)
      _digestUserList = iDigestUserList
      _realm = iRealm
    End Sub

    ''' <summary>
    ''' Checks no password or digest: any name with exactly one match gets a principal, and anything
    ''' else gets Nothing.
    ''' </summary>
    Public Function mAuthenticateUser(iUsername As String) As System.Security.Principal.IPrincipal Implements IDigestAuthenticator.mAuthenticateUser
      Dim printReturn As IPrincipal = Nothing
      Dim lPassword As String = ""
      Dim lRoles As String() = New String() {}
      ' The initial values are placeholders, since GetPasswordAndRoles resets both outputs to
      ' Nothing before searching.
      If Me.GetPasswordAndRoles(iUsername, lPassword, lRoles) Then
        ' Roles come from DigestRole.mToArray; for example, an administrator who is also a user
        ' gets {"Administrator", "User"}.
        printReturn = New GenericPrincipal(New GenericIdentity(iUsername, "DigestAuthentication"), lRoles)
      End If
      Return printReturn
    End Function

    ''' <summary>
    ''' Hashes "username:realm:password"; for example, user "ann", realm "R" and password "pw" give
    ''' mGetMD5("ann:R:pw"). Unknown or duplicated names return Nothing.
    ''' </summary>
    Public Function mGetDigestChallenge(iUsername As String) As String Implements IDigestAuthenticator.mGetDigestChallenge
      Dim printReturn As String = Nothing

      Dim lPassword As String = ""
      Dim lRoles As String() = New String() {}
      If Me.GetPasswordAndRoles(iUsername, lPassword, lRoles) Then
        printReturn = Tools.Encryptie.MD5Generator.mGetMD5(String.Format("{0}:{1}:{2}", iUsername, _realm, lPassword))
      End If

      Return printReturn
    End Function

    Public Function mGetRealm() As String Implements IDigestAuthenticator.mGetRealm
      Return _realm
    End Function

    ''' <summary>
    ''' The supplied password is compared with mGetMD5 of the stored one, so callers must pass the
    ''' hashed form, not plain text.
    ''' </summary>
    Public Function mAuthenticateBasicUser(iUsername As String, iPassword As String) As System.Security.Principal.IPrincipal Implements IBasicAuthenticator.mAuthenticateBasicUser
      Dim printReturn As IPrincipal = Nothing

      Dim lPassword As String = ""
      Dim lRoles As String() = New String() {}
      If Me.GetPasswordAndRoles(iUsername, lPassword, lRoles) Then
        ' The Nothing check stops an entry stored without a password from being hashed and
        ' compared.
        If lPassword IsNot Nothing AndAlso iPassword = Tools.Encryptie.MD5Generator.mGetMD5(lPassword) Then
          printReturn = New GenericPrincipal(New GenericIdentity(iUsername, "DigestAuthentication"), lRoles)
        End If
      End If

      Return printReturn
    End Function

    ''' <summary>
    ''' Overridable, so a subclass can supply passwords and roles from another source while the
    ''' public methods stay the same.
    ''' </summary>
    Protected Overridable Function GetPasswordAndRoles(iUsername As String, ByRef oPassword As String, ByRef oRoles As String()) As Boolean
      Dim printReturn As Boolean = False

      ' Resetting first means a failed lookup never leaves values from an earlier call.
      oPassword = Nothing
      oRoles = Nothing

      Dim lDigestUsers As IList(Of DigestUser) = _digestUserList.mGetDigestUsers.Where(Function(q) q.pUsername = iUsername).Select(Function(q) q).ToList
      ' Zero matches and two or more matches both return False, so duplicate usernames lock that
      ' name out.
      If lDigestUsers.Count = 1 Then
        oPassword = lDigestUsers(0).pPassword
        oRoles = lDigestUsers(0).pRole.mToArray()
        printReturn = True
      End If

      Return printReturn
    End Function

  End Class
End Namespace
