Namespace BRIGHT_Framework.BS_Web.BS_Credentials
  ''' <summary>
  ''' One entry of the user list: GetPasswordAndRoles matches on pUsername and reads pPassword and
  ''' pRole.
  ''' </summary>
  Public Class DigestUser

    Private _username As String = Nothing
    ''' <summary>
    ''' Kept as given; DigestAuthenticator hashes it together with the username and realm, or hashes
    ''' it alone for basic checks.
    ''' </summary>
    Private _password As String = Nothing
    Private _role As DigestRole = Nothing

    ''' <summary>
    ''' All three values are stored without any checks.
    ''' </summary>
    Public Sub New(iUsername As String, iPassword As String, iRole As DigestRole)
      _username = iUsername
      _password = iPassword
      _role = iRole
    End Sub

    Public Property pUsername() As String
      Get
        Return _username
      End Get
      Set(value As String)
        _username = value
      End Set
    End Property


    Public Property pPassword() As String
      Get
        Return _password
      End Get
      Set(value As String)
        _password = value
      End Set
    End Property


    Public Property pRole() As DigestRole
      Get
        Return _role
      End Get
      Set(value As DigestRole)
        _role = value
      End Set
    End Property

  End Class
End Namespace
