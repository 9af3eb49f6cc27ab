Namespace BRIGHT_Framework.NMemory.NModels
  ''' <summary>
  ''' Typed handle for one key in the backend chosen by GStorage. Reads fall back in order to the
  ''' validator, then the default factory, then the fixed default, and whichever default is used is
  ''' written back to storage.
  ''' </summary>
  Public Class Item(Of GType, GStorage As BRIGHT_Framework.NMemory.NInterfaces.IStorage)
    Private _key As String
    Private _defaultValue As GType
    Private _defaultCustom As DDefaultCustom
    Private _validateCustom As DValidateCustom
    Private _traceEnabled As Boolean
    Private _storage As GStorage
    Private _stack As String

    Public Sub New(iKey As String, Optional iDefaultValue As Object = Nothing, Optional iDefaultCustom As DDefaultCustom = Nothing, Optional iTraceEnabled As Boolean = False, Optional iValidateCustom As DValidateCustom = Nothing)
      _key = iKey
      _defaultValue = iDefaultValue
      _defaultCustom = iDefaultCustom
      _traceEnabled = iTraceEnabled
      _validateCustom = iValidateCustom
      ' The backend is resolved once, here, and kept for the item's lifetime.
      _storage = Storage.mGet(Of GStorage)()
    End Sub

    Private _lock As New Object()

    ''' <summary>
    ''' A stored value first goes through the validator, which may replace it or return Nothing to
    ''' reject it. A Nothing result triggers the factory, and only if that also gives Nothing is the
    ''' fixed default used. Example: nothing stored and the factory returns 5, so 5 is saved and
    ''' returned. The nested mSet takes the same lock again, which Monitor allows on the same
    ''' thread.
    ''' </summary>
    Public Function mGet() As GType
      Dim iValue As GType = Nothing

      SyncLock _lock
        iValue = _storage.mGet(Of GType)(_key)
        If iValue IsNot Nothing AndAlso _validateCustom IsNot Nothing Then
          iValue = _validateCustom(iValue)
        End If
        If iValue Is Nothing AndAlso _defaultCustom IsNot Nothing Then
          iValue = _defaultCustom()
          mSet(iValue)
        End If
        If iValue Is Nothing AndAlso _defaultValue IsNot Nothing Then
          iValue = _defaultValue
          mSet(iValue)
        End If
      End SyncLock

      Return iValue
    End Function

    ''' <summary>
    ''' When tracing is on, the call stack of the latest write or removal is kept for pStack.
    ''' </summary>
    Public Sub mSet(iValue As GType)
      SyncLock _lock
        _storage.mSet(Of GType)(_key, iValue)
        If _traceEnabled = True Then
          _stack = New StackTrace().ToString()
        End If
      End SyncLock
    End Sub

    Public Sub mRemove()
      SyncLock _lock
        _storage.mRemove(_key)
        If _traceEnabled = True Then
          _stack = New StackTrace().ToString()
        End If
      End SyncLock
    End Sub

    Public ReadOnly Property pStack As String
      Get
        Return _stack
      End Get
    End Property

    Public Delegate Function DDefaultCustom() As GType
    Public Delegate Function DValidateCustom(iValue As GType) As GType
  End Class
End Namespace
