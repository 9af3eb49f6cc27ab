Imports System.Web.Hosting
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.IO

Imports ServiceStack.Redis.Generic

Imports BRIGHT_Framework_Lib_Log
Imports BRIGHT_Framework_Lib_Log.NEnums

Namespace BRIGHT_Framework.NMemory.NStorages.NCache
  ''' <summary>
  ''' Redis-backed storage. Every key is prefixed per IIS site or per app domain, so several
  ''' applications can share one server without clashing. All commands go through a single client,
  ''' and most members lock on it.
  ''' </summary>
  Public Class RedisCache
    Implements IRedisCache

#Region "Variables / Constructors"
    ''' <summary>
    ''' Shared connection string read by each new instance, in the form host:port or
    ''' password@host:port.
    ''' </summary>
    Shared _redisHost As String = "localhost:6379"
    Private _keyprefix As String
    Private _redisClient As ServiceStack.Redis.IRedisClient
    Private _defaultExpiration As TimeSpan
    Private _binaryFormatter As BinaryFormatter

    ''' <summary>
    ''' Builds the key prefix first. For example, site name Shop gives IISCache_Shop_, and outside
    ''' IIS the app domain name is used after AppCache_. It then connects. Any connection or parsing
    ''' failure is logged, breaks into an attached debugger, and is rethrown, so no half-built
    ''' instance is returned.
    ''' </summary>
    Public Sub New()
      If HostingEnvironment.IsHosted = True Then
        _keyprefix = "IISCache_" & HostingEnvironment.SiteName & "_"
      Else
        _keyprefix = "AppCache_" & AppDomain.CurrentDomain.FriendlyName() & "_"
      End If

      Try
        ' Example: pw@cache1:6380 splits into password pw, address cache1 and port 6380. Without a
        ' port, 6379 is kept. A non-numeric port makes CInt throw into the Catch. With several @
        ' signs, only the first two parts are used.
        Dim field As String() = _redisHost.Split("@"c)
        If field.Length = 1 Then
          _redisClient = New ServiceStack.Redis.RedisClient(_redisHost)
        End If
        If field.Length > 1 Then
          Dim pass As String = Nothing
          Dim port As Integer = 6379
          Dim address As String = "localhost"
          pass = field(0)

          If field(1).Split(":"c).Length > 0 Then
            address = field(1).Split(":"c)(0)
          End If
          If field(1).Split(":"c).Length > 1 Then
            port = CInt(field(1).Split(":"c)(1))
          End If
          _redisClient = New ServiceStack.Redis.RedisClient(String.Format("{0}:{1}", address, port))
          _redisClient.Password = pass
        End If
        ' DbSize forces a round trip, so an unreachable server fails during construction rather
        ' than on first use.
        Dim c As Long = _redisClient.DbSize
      Catch ex As Exception
        Log.mWrite(EState.Error, New Exception("can't connect to Redis-Server", ex))
        If Diagnostics.Debugger.IsAttached Then Diagnostics.Debugger.Break()
        Throw ex
      End Try

      ' New values expire 20 minutes after their last write.
      _defaultExpiration = TimeSpan.FromMinutes(20)
      _binaryFormatter = New BinaryFormatter()
    End Sub
#End Region

#Region "Storage"
    ''' <summary>
    ''' Get Object to Cache, if Primitive value it... else it will be deserialized to stream
    ''' https://github.com/ServiceStack/ServiceStack.Redis
    ''' </summary>
    Public Function mGet(Of GType)(iKey As String) As GType Implements BRIGHT_Framework.NMemory.NInterfaces.IStorage.mGet
      Dim iValue As GType = Nothing

      ' Locking the client serializes commands from all threads, because one connection is shared.
      SyncLock _redisClient
        Try
          Dim _primitive As Boolean = False
          ' _primitive ends up True for every type that is neither primitive nor Byte(), String
          ' included. Those types are read back as BinaryFormatter bytes. Primitives and Byte()
          ' use the client's own typed Get.
          If (Not GetType(GType).IsPrimitive AndAlso GetType(GType) IsNot GetType(Byte())) Then
            _primitive = True
          End If

          If _primitive = True Then
            Dim serialized As Byte() = Nothing
            serialized = _redisClient.Get(Of Byte())(_keyprefix & iKey)
            If serialized IsNot Nothing Then
              Using mStream As New System.IO.MemoryStream
                mStream.Write(serialized, 0, serialized.Length)
                mStream.Seek(0, System.IO.SeekOrigin.Begin)

                iValue = _binaryFormatter.Deserialize(mStream)
              End Using
            End If
          End If
          If _primitive = False Then
            iValue = _redisClient.Get(Of GType)(_keyprefix & iKey)
          End If
        Catch ex As Exception
          ' Any failure is logged and swallowed, so the caller receives the default of GType
          ' instead of an exception.
          Log.mWrite(EState.Error, ex)
        End Try
      End SyncLock

      Return iValue
    End Function

    ''' <summary>
    ''' Set Object to Cache, if Primitive value it... else it will be serialized to bytes
    ''' </summary>
    Public Sub mSet(Of GType)(iKey As String, iValue As GType) Implements BRIGHT_Framework.NMemory.NInterfaces.IStorage.mSet
      SyncLock _redisClient
        ' Nothing removes the key rather than storing an empty value.
        If iValue Is Nothing Then
          _redisClient.Remove(_keyprefix & iKey)
          Exit Sub
        End If

        Dim _primitive As Boolean = False
        If (Not GetType(GType).IsPrimitive AndAlso GetType(GType) IsNot GetType(Byte())) Then
          _primitive = True
        End If

        If _primitive = True Then
          Using mStream As New System.IO.MemoryStream()
            _binaryFormatter.Serialize(mStream, iValue)

            Dim serialized As Byte() = mStream.ToArray()
            ' Each write resets the expiry to 20 minutes. Reads in mGet do not extend it.
            _redisClient.[Set](Of Byte())(_keyprefix & iKey, serialized, _defaultExpiration)
          End Using
        End If
        If _primitive = False Then
          _redisClient.[Set](Of GType)(_keyprefix & iKey, iValue, _defaultExpiration)
        End If
      End SyncLock
    End Sub

    Public Sub mRemove(iKey As String) Implements BRIGHT_Framework.NMemory.NInterfaces.IStorage.mRemove
      SyncLock _redisClient
        _redisClient.Remove(_keyprefix & iKey)
      End SyncLock
    End Sub

    Public Function mIsAvailableYN() As Boolean Implements BRIGHT_Framework.NMemory.NInterfaces.IStorage.mIsAvailableYN
      Dim yn As Boolean = False
      If _redisClient IsNot Nothing Then
        yn = True
      End If
      Return yn
    End Function
#End Region

#Region "StorageCache"
    Public Sub mRemoveStartWith(iKey As String)
      Try
        ' A server-side Lua script deletes every key that starts with the prefix plus iKey. The
        ' script appends a second asterisk, which matches the same keys. Any error is ignored,
        ' including the case where no key matches and DEL receives no arguments.
        _redisClient.ExecLuaAsString("return redis.call('DEL', unpack(redis.call('KEYS', ARGV[1] .. '*')))", _keyprefix & iKey & "*")
      Catch ex As Exception

      End Try
    End Sub

    ''' <summary>
    ''' Stores a value as one field of a Redis hash named prefix plus iList, using the same type
    ''' split as mSet. Any write renews the expiry of the whole hash, so all its fields share one
    ''' 20-minute lifetime.
    ''' </summary>
    Public Sub mListSet(Of GType)(iList As String, iField As String, iValue As GType) Implements IRedisCache.mListSet
      SyncLock _redisClient
        If iValue Is Nothing Then
          ' Nothing removes just this field, through the hash's dictionary view.
          Dim hashIds As Generic.IDictionary(Of String, Byte()) = _redisClient.As(Of Byte())().GetHash(Of String)(_keyprefix & iList)
          hashIds.Remove(iField)
          Exit Sub
        End If

        Dim _primitive As Boolean = False
        If (Not GetType(GType).IsPrimitive AndAlso GetType(GType) IsNot GetType(Byte())) Then
          _primitive = True
        End If

        If _primitive = True Then
          Using mStream As New System.IO.MemoryStream()
            _binaryFormatter.Serialize(mStream, iValue)

            Dim serialized As Byte() = mStream.ToArray()

            Dim ttype As IRedisTypedClient(Of Byte()) = _redisClient.As(Of Byte())()

            Dim hashIds As IRedisHash(Of String, Byte()) = ttype.GetHash(Of String)(_keyprefix & iList)
            ttype.SetEntryInHash(hashIds, iField, serialized)
            _redisClient.ExpireEntryIn(hashIds.Id, _defaultExpiration)
          End Using
        End If
        If _primitive = False Then
          Dim ttype As IRedisTypedClient(Of GType) = _redisClient.As(Of GType)()
          Dim hashIds As IRedisHash(Of String, GType) = ttype.GetHash(Of String)(_keyprefix & iList)
          ttype.SetEntryInHash(hashIds, iField, iValue)
          _redisClient.ExpireEntryIn(hashIds.Id, _defaultExpiration)
        End If
      End SyncLock
    End Sub

    ''' <summary>
    ''' Reads one hash field with the same type split as mListSet. Unlike mGet, errors are not
    ''' caught here and reach the caller.
    ''' </summary>
    Public Function mListGet(Of GType)(iList As String, iField As String) As GType Implements IRedisCache.mListGet
      Dim iValue As GType = Nothing

      SyncLock _redisClient
        Dim _primitive As Boolean = False
        If (Not GetType(GType).IsPrimitive AndAlso GetType(GType) IsNot GetType(Byte())) Then
          _primitive = True
        End If

        If _primitive = True Then
          Dim hashIds As Generic.IDictionary(Of String, Byte()) = _redisClient.As(Of Byte())().GetHash(Of String)(_keyprefix & iList)
          Dim cacheSerialize As Byte() = hashIds(iField)
          If cacheSerialize IsNot Nothing Then
            Using mStream As New System.IO.MemoryStream
              mStream.Write(cacheSerialize, 0, cacheSerialize.Length)
              mStream.Seek(0, System.IO.SeekOrigin.Begin)

              iValue = _binaryFormatter.Deserialize(mStream)
            End Using
          End If
        End If
        If _primitive = False Then
          Dim hashIds As Generic.IDictionary(Of String, GType) = _redisClient.As(Of GType)().GetHash(Of String)(_keyprefix & iList)
          iValue = hashIds(iField)
        End If
      End SyncLock

      Return iValue
    End Function

    ''' <summary>
    ''' With a field name, only that field is removed. Without one, the whole hash is deleted.
    ''' </summary>
    Public Sub mListRemove(iList As String, Optional iField As String = Nothing) Implements IRedisCache.mListRemove
      SyncLock _redisClient
        If iField IsNot Nothing Then
          Dim hashIds As Generic.IDictionary(Of String, Byte()) = _redisClient.As(Of Byte())().GetHash(Of String)(_keyprefix & iList)
          hashIds.Remove(iField)
        End If
        If iField Is Nothing Then
          _redisClient.Remove(_keyprefix & iList)
        End If
      End SyncLock
    End Sub

    Public Function mListKeys(iList As String) As Generic.IList(Of String) Implements IRedisCache.mListKeys
      ' Returns the field names of the hash prefix plus iList.
      Dim lKeys As Generic.IList(Of String) = _redisClient.GetHashKeys(_keyprefix & iList)
      Return lKeys
    End Function
#End Region

#Region "Keys"
    ''' <summary>
    ''' Lists every key under this instance's prefix. The returned names still include the prefix,
    ''' so they cannot be passed straight back to mGet, which adds it again.
    ''' </summary>
    Public Function mKeys() As Generic.IList(Of String) Implements BRIGHT_Framework.NMemory.NInterfaces.IStorage.mKeys
      Dim iKeys As Generic.IList(Of String) = _redisClient.SearchKeys(_keyprefix & "*")
      Return iKeys
    End Function

    ''' <summary>
    ''' Serialize value to Byte()
    ''' </summary>
    Public Function mSerialize(Of GType)(iValue As GType) As Byte()
      Dim serialized As Byte() = Nothing
      Dim _primitive As Boolean = False
      If (Not GetType(GType).IsPrimitive AndAlso GetType(GType) IsNot GetType(Byte())) Then
        _primitive = True
      End If

      If _primitive = True Then
        Using mStream As New System.IO.MemoryStream()
          _binaryFormatter.Serialize(mStream, iValue)

          serialized = mStream.ToArray()
        End Using
      End If

      Return serialized
    End Function
#End Region

#Region "Properties"
    ''' <summary>
    ''' Only RedisCache instances constructed after a change use the new host, because the
    ''' constructor reads this value once.
    ''' </summary>
    Public Shared Property pRedisHost As String
      Get
        Return _redisHost
      End Get
      Set(value As String)
        _redisHost = value
      End Set
    End Property
#End Region
  End Class
End Namespace
