Namespace BRIGHT_Framework.NMemory.NInterfaces
  ''' <summary>
  ''' Each get or set names its value type at the call, so one store can hold mixed types under
  ''' string keys.
  ''' </summary>
  Public Interface IStorage
    Function mGet(Of GType)(ByVal iKey As String) As GType
    Sub mSet(Of GType)(ByVal iKey As String, ByVal iValue As GType)
    Sub mRemove(ByVal iKey As String)
    Function mKeys() As IList(Of String)
    Function mIsAvailableYN() As Boolean
  End Interface
End Namespace
