Namespace BRIGHT_Framework.NMemory
  ''' <summary>
  ''' One shared instance of each storage: the cache (Redis), the user's session and the application.
  ''' </summary>
  Public Class Storage
    ''' <summary>
    ''' This dictionary holds one instance per concrete storage type. That instance is created on
    ''' first use and then shared by all callers and threads.
    ''' </summary>
    Private Shared _storages As New Generic.Dictionary(Of Type, NInterfaces.IStorage)

    Public Shared Function mGet(Of TStorage As NInterfaces.IStorage)() As TStorage
      ' The lock makes the check and the add one step, so two threads cannot both create the same
      ' storage.
      SyncLock _storages
        If Not _storages.ContainsKey(GetType(TStorage)) Then
          ' Activator needs a public parameterless constructor and throws when the type has none.
          _storages.Add(GetType(TStorage), Activator.CreateInstance(GetType(TStorage)))
        End If
        Return _storages(GetType(TStorage))
      End SyncLock
    End Function

    Public Shared ReadOnly Property pCache As NStorages.NCache.IRedisCache
      Get
        ' A RedisCache instance is returned through its IRedisCache interface.
        Return mGet(Of NStorages.NCache.RedisCache)()
      End Get
    End Property

    Public Shared ReadOnly Property pSession As NInterfaces.IStorage
      Get
        Return mGet(Of NStorages.Session)()
      End Get
    End Property

    Public Shared ReadOnly Property pApplcation As NInterfaces.IStorage
      Get
        Return mGet(Of NStorages.Application)()
      End Get
    End Property
  End Class
End Namespace
