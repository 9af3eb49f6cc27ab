Imports BRIGHT_Framework.NMemory.NInterfaces

Namespace BRIGHT_Framework.NMemory.NStorages.NCache
Public Interface IRedisCache
  Inherits IStorage

  ''' <summary>
  ''' Returns required object from list and Field
  ''' </summary>
  Function mListGet(Of GType)(iList As String, iField As String) As GType

  ''' <summary>
  ''' Sets the object in the list and field 
  ''' </summary>
  Sub mListSet(Of GType)(iList As String, iField As String, iValue As GType)

  ''' <summary>
  ''' Returns keys of fields in list
  ''' </summary>
  Function mListKeys(iList As String) As IList(Of String)

  ''' <summary>
  ''' Removes list or field from the list (if field is not null)
  ''' </summary>
  Sub mListRemove(iList As String, Optional iField As String = Nothing)

End Interface
End Namespace
