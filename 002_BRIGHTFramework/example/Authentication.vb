Imports BRIGHT_Framework.BS_Web.BS_Credentials

''' <summary>
''' The example's basic authentication module: one user, "demo" with password "demo", checked
''' through the framework's DigestAuthenticator.
''' </summary>
Public Class Authentication
    Inherits BRIGHT_Framework.NWeb.NCredentials.BasicAuthentication
    Implements IDigestUserList

    Private Shared ReadOnly _authenticator As New Authentication

    Private Shared ReadOnly _digest As New DigestAuthenticator("Example", _authenticator)

    Public Function mGetDigestUsers() As IList(Of DigestUser) Implements IDigestUserList.mGetDigestUsers
        Return New List(Of DigestUser) From {New DigestUser("demo", "demo", New DigestRole(iIsUser:=True))}
    End Function

    Protected Overrides Function mIsValid(iUsername As String, iPassword As String) As Boolean
        Return _digest.mAuthenticateBasicUser(iUsername, BRIGHT_Framework.Tools.Encryptie.MD5Generator.mGetMD5(iPassword)) IsNot Nothing
    End Function
End Class
