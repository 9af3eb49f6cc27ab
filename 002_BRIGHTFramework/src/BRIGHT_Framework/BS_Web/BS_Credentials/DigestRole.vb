Imports System.Collections.Generic
Imports System.Linq

Namespace BRIGHT_Framework.BS_Web.BS_Credentials
  ''' <summary>
  ''' Holds three independent flags, so any combination is allowed, including none at all.
  ''' </summary>
  Public Class DigestRole

    Private _isAdministrator As Boolean = False
    Private _isManager As Boolean = False
    Private _isUser As Boolean = False

    ''' <summary>
    ''' Every flag defaults to False, so New DigestRole() yields an empty role list.
    ''' </summary>
    Public Sub New(Optional iIsAdministrator As Boolean = False, Optional iIsManager As Boolean = False, Optional iIsUser As Boolean = False)
      _isAdministrator = iIsAdministrator
      _isManager = iIsManager
      _isUser = iIsUser
    End Sub

    ''' <summary>
    ''' Names are always added in the order Administrator, Manager, User. For example, manager plus
    ''' user gives {"Manager", "User"}, and no flags give an empty array rather than Nothing.
    ''' </summary>
    Public Function mToArray() As String()
      Dim printReturn As IList(Of String) = New List(Of String)
      If _isAdministrator Then
        printReturn.Add("Administrator")
      End If
      If _isManager
        printReturn.Add("Manager")
      End If
      if _isUser
        printReturn.Add("User")
      End if
      Return printReturn.ToArray()
    End Function

    ''' <summary>
    ''' The setters change what later mToArray calls return, so an existing DigestUser holding this
    ''' instance sees new roles on its next lookup.
    ''' </summary>
    Public Property pIsAdministrator() As Boolean
      Get
        Return _isAdministrator
      End Get
      Set(value As Boolean)
        _isAdministrator = value
      End Set
    End Property


    Public Property pIsManager() As Boolean
      Get
        Return _isManager
      End Get
      Set(value As Boolean)
        _isManager = value
      End Set
    End Property


    Public Property pIsUser() As Boolean
      Get
        Return _isUser
      End Get
      Set(value As Boolean)
        _isUser = value
      End Set
    End Property

  End Class
End Namespace
