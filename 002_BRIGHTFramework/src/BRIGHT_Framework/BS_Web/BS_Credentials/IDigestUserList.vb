Namespace BRIGHT_Framework.BS_Web.BS_Credentials
  Public Interface IDigestUserList
    ''' <summary>
    ''' Read on every lookup, and duplicate usernames make that name unusable.
    ''' </summary>
    Function mGetDigestUsers() As IList(Of DigestUser)
  End Interface
End Namespace
