Imports BRIGHT_Framework.BS_Web.BS_Credentials
Imports BRIGHT_Framework.Tools.Encryptie

Namespace Web
    ''' <summary>
    ''' The test class is its own user list: it is passed as Me, and the authenticator asks
    ''' mGetDigestUsers for its users.
    ''' </summary>
    Public Class CredentialsTests
        Implements IDigestUserList

        Public Function mGetDigestUsers() As IList(Of DigestUser) Implements IDigestUserList.mGetDigestUsers
            ' One user, ann, with password secret and only the manager role set.
            Return New List(Of DigestUser) From {New DigestUser("ann", "secret", New DigestRole(iIsManager:=True))}
        End Function

        <Fact>
        Public Sub DigestAuthenticatorGivesTheChallengeAndTheUsersRoles()
            Dim lAuthenticator As New DigestAuthenticator("Example", Me)
            ' The expected challenge is the MD5 of "user:realm:password", with the realm "Example"
            ' taken from the constructor; an unknown user gives Nothing.
            Assert.Equal(MD5Generator.mGetMD5("ann:Example:secret"), lAuthenticator.mGetDigestChallenge("ann"))
            Assert.Null(lAuthenticator.mGetDigestChallenge("bob"))
            Dim lUser = lAuthenticator.mAuthenticateUser("ann")
            Assert.Equal("ann", lUser.Identity.Name)
            ' The roles come from the DigestRole flags: iIsManager gives Manager and nothing else.
            Assert.True(lUser.IsInRole("Manager"))
            Assert.False(lUser.IsInRole("Administrator"))
            ' The basic check is given the MD5 of the password, not the plain text.
            Assert.NotNull(lAuthenticator.mAuthenticateBasicUser("ann", MD5Generator.mGetMD5("secret")))
            Assert.Null(lAuthenticator.mAuthenticateBasicUser("ann", MD5Generator.mGetMD5("wrong")))
        End Sub

        <Fact>
        Public Sub WcfAuthenticationRejectsAnyOtherPair()
            ' Built with the one name and password pair that it accepts.
            Dim lValidator As New BRIGHT_Framework.NWeb.NCredentials.NWcf.WcfAuthentication("svc", "pw")
            ' A matching pair returns without throwing; a wrong password throws
            ' SecurityTokenException, and a null name throws ArgumentNullException.
            lValidator.Validate("svc", "pw")
            Assert.Throws(Of System.IdentityModel.Tokens.SecurityTokenException)(Sub() lValidator.Validate("svc", "other"))
            Assert.Throws(Of ArgumentNullException)(Sub() lValidator.Validate(Nothing, "pw"))
        End Sub

    End Class
End Namespace
