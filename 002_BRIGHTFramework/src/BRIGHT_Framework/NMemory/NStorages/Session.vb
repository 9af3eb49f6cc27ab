Imports System.Web

Namespace BRIGHT_Framework.NMemory.NStorages
  ''' <summary>
  ''' The user's ASP.NET session as a storage; available only while a request with session state runs.
  ''' </summary>
  Public Class Session
    Implements BRIGHT_Framework.NMemory.NInterfaces.IStorage

    ''' <summary>
    ''' HttpContext.Current is read on every access. It is Nothing outside a request, and its
    ''' Session is Nothing when session state is off, so each member below checks for Nothing first.
    ''' </summary>
    Private ReadOnly Property pSession As SessionState.HttpSessionState
      Get
        Return If(HttpContext.Current IsNot Nothing, HttpContext.Current.Session, Nothing)
      End Get
    End Property

    Public Function mGet(Of GType)(iKey As String) As GType Implements BRIGHT_Framework.NMemory.NInterfaces.IStorage.mGet
      If pSession Is Nothing Then Return Nothing
      ' A missing key gives Nothing, which the caller receives as the default value of GType.
      Return pSession(iKey)
    End Function

    Public Sub mSet(Of GType)(iKey As String, iValue As GType) Implements BRIGHT_Framework.NMemory.NInterfaces.IStorage.mSet
      ' Storing Nothing removes the key rather than keeping a null entry, so mKeys never lists it.
      If iValue Is Nothing Then
        mRemove(iKey)
      ElseIf pSession IsNot Nothing Then
        pSession(iKey) = iValue
      End If
    End Sub

    Public Sub mRemove(iKey As String) Implements BRIGHT_Framework.NMemory.NInterfaces.IStorage.mRemove
      If pSession IsNot Nothing Then pSession.Remove(iKey)
    End Sub

    Public Function mKeys() As Generic.IList(Of String) Implements BRIGHT_Framework.NMemory.NInterfaces.IStorage.mKeys
      If pSession Is Nothing Then Return New List(Of String)
      ' The keys are copied into a new list, so later changes to the session do not alter the
      ' returned list.
      Return pSession.Keys.Cast(Of String).ToList()
    End Function

    Public Function mIsAvailableYN() As Boolean Implements BRIGHT_Framework.NMemory.NInterfaces.IStorage.mIsAvailableYN
      Return pSession IsNot Nothing
    End Function
  End Class
End Namespace
