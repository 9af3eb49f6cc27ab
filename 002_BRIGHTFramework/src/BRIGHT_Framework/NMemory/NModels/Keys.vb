Namespace BRIGHT_Framework.NMemory.NModels
  ''' <summary>
  ''' Serializable set of key strings. Adding an existing key and removing a missing key both do
  ''' nothing.
  ''' </summary>
  <Serializable>
  Public Class Keys
    Private _items As New Generic.HashSet(Of String)

    Public Function mExists(iKey As String) As Boolean
      Dim yn As Boolean = False

      If _items.Contains(iKey) = True Then
        yn = True
      End If

      Return yn
    End Function

    Public Sub mAdd(iKey As String)
      If _items.Contains(iKey) = False Then
        _items.Add(iKey)
      End If
    End Sub

    Public Sub mRemove(iKey As String)
      If _items.Contains(iKey) = True Then
        _items.Remove(iKey)
      End If
    End Sub

    ''' <summary>
    ''' Returns a copy, so callers can change the result without touching the stored keys.
    ''' </summary>
    Public Function mGetAll() As Generic.HashSet(Of String)
      Return New Generic.HashSet(Of String)(_items)
    End Function
  End Class
End Namespace
