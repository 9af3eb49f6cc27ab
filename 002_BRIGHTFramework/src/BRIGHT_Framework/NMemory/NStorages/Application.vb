Namespace BRIGHT_Framework.NMemory.NStorages
  ''' <summary>
  ''' In-process storage backed by one dictionary that is shared by everything using this instance.
  ''' Each operation locks the dictionary object itself.
  ''' </summary>
  Public Class Application
    Implements BRIGHT_Framework.NMemory.NInterfaces.IStorage

    Private _applicationValues As Generic.IDictionary(Of String, Object) = New Generic.Dictionary(Of String, Object)

    ''' <summary>
    ''' A missing key gives the default of GType. A stored value is converted from Object to GType
    ''' on assignment.
    ''' </summary>
    Public Function mGet(Of GType)(iKey As String) As GType Implements BRIGHT_Framework.NMemory.NInterfaces.IStorage.mGet
      Dim iValue As GType = Nothing

      SyncLock _applicationValues
        If _applicationValues.ContainsKey(iKey) Then
          iValue = _applicationValues(iKey)
        End If
      End SyncLock

      Return iValue
    End Function

    ''' <summary>
    ''' Setting Nothing removes the key instead of storing Nothing. mRemove takes the same lock
    ''' again, which is allowed on the same thread.
    ''' </summary>
    Public Sub mSet(Of GType)(iKey As String, iValue As GType) Implements BRIGHT_Framework.NMemory.NInterfaces.IStorage.mSet
      SyncLock _applicationValues
        If iValue Is Nothing Then
          mRemove(iKey)
          Exit Sub
        End If

        If _applicationValues.ContainsKey(iKey) Then
          _applicationValues(iKey) = iValue
        Else
          _applicationValues.Add(iKey, iValue)
        End If
      End SyncLock
    End Sub

    Public Sub mRemove(iKey As String) Implements BRIGHT_Framework.NMemory.NInterfaces.IStorage.mRemove
      SyncLock _applicationValues
        If _applicationValues.ContainsKey(iKey) Then
          _applicationValues.Remove(iKey)
        End If
      End SyncLock
    End Sub

    ''' <summary>
    ''' Returns a snapshot list taken under the lock, so later adds and removals do not show up in
    ''' it.
    ''' </summary>
    Public Function mKeys() As Generic.IList(Of String) Implements BRIGHT_Framework.NMemory.NInterfaces.IStorage.mKeys
      Dim iKeys As Generic.IList(Of String) = Nothing

      SyncLock _applicationValues
        iKeys = _applicationValues.Keys.ToList()
      End SyncLock

      Return iKeys
    End Function

    ''' <summary>
    ''' Always reports available, since the dictionary lives in process memory.
    ''' </summary>
    Public Function mIsAvailableYN() As Boolean Implements BRIGHT_Framework.NMemory.NInterfaces.IStorage.mIsAvailableYN
      Return True
    End Function
  End Class
End Namespace
