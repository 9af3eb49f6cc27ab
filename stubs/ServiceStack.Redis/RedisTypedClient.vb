' Stand-in for ServiceStack.Redis's typed client and its hashes (see RedisClient.vb).
Imports StackExchange.Redis

Namespace Generic
    Public Interface IRedisHash(Of TKey, T)
        Inherits IDictionary(Of TKey, T)
        ReadOnly Property Id As String
    End Interface

    Public Interface IRedisTypedClient(Of T)
        Function GetHash(Of TKey)(hashId As String) As IRedisHash(Of TKey, T)
        Sub SetEntryInHash(Of TKey)(hash As IRedisHash(Of TKey, T), key As TKey, value As T)
    End Interface

    Public Class RedisTypedClient(Of T)
        Implements IRedisTypedClient(Of T)

        Private ReadOnly _client As RedisClient

        Public Sub New(client As RedisClient)
            _client = client
        End Sub

        Public Function GetHash(Of TKey)(hashId As String) As IRedisHash(Of TKey, T) Implements IRedisTypedClient(Of T).GetHash
            Return New RedisHash(Of TKey, T)(_client, hashId)
        End Function

        Public Sub SetEntryInHash(Of TKey)(hash As IRedisHash(Of TKey, T), key As TKey, value As T) Implements IRedisTypedClient(Of T).SetEntryInHash
            hash(key) = value
        End Sub
    End Class

    ''' <summary>A Redis hash seen as a dictionary; a missing field reads as Nothing.</summary>
    Public Class RedisHash(Of TKey, T)
        Implements IRedisHash(Of TKey, T)

        Private ReadOnly _client As RedisClient
        Private ReadOnly _id As String

        Public Sub New(client As RedisClient, id As String)
            _client = client
            _id = id
        End Sub

        Private ReadOnly Property pDatabase As IDatabase
            Get
                Return _client.pDatabase
            End Get
        End Property

        Public ReadOnly Property Id As String Implements IRedisHash(Of TKey, T).Id
            Get
                Return _id
            End Get
        End Property

        Default Public Property Item(key As TKey) As T Implements IDictionary(Of TKey, T).Item
            Get
                Return RedisClient.mFromValue(Of T)(pDatabase.HashGet(_id, key.ToString()))
            End Get
            Set(value As T)
                pDatabase.HashSet(_id, key.ToString(), RedisClient.mToValue(value))
            End Set
        End Property

        Public ReadOnly Property Keys As ICollection(Of TKey) Implements IDictionary(Of TKey, T).Keys
            Get
                ' Field names come back as strings and are cast to TKey, so Keys and enumeration
                ' throw InvalidCastException for any TKey other than String; ServiceStack converts
                ' each field name to TKey.
                Return pDatabase.HashKeys(_id).Select(Function(k) CType(CObj(CStr(k)), TKey)).ToList()
            End Get
        End Property

        Public ReadOnly Property Values As ICollection(Of T) Implements IDictionary(Of TKey, T).Values
            Get
                Return pDatabase.HashValues(_id).Select(Function(v) RedisClient.mFromValue(Of T)(v)).ToList()
            End Get
        End Property

        Public ReadOnly Property Count As Integer Implements ICollection(Of KeyValuePair(Of TKey, T)).Count
            Get
                Return CInt(pDatabase.HashLength(_id))
            End Get
        End Property

        Public ReadOnly Property IsReadOnly As Boolean Implements ICollection(Of KeyValuePair(Of TKey, T)).IsReadOnly
            Get
                Return False
            End Get
        End Property

        Public Sub Add(key As TKey, value As T) Implements IDictionary(Of TKey, T).Add
            Item(key) = value
        End Sub

        Public Sub Add(item As KeyValuePair(Of TKey, T)) Implements ICollection(Of KeyValuePair(Of TKey, T)).Add
            Me.Item(item.Key) = item.Value
        End Sub

        Public Sub Clear() Implements ICollection(Of KeyValuePair(Of TKey, T)).Clear
            pDatabase.KeyDelete(_id)
        End Sub

        Public Sub CopyTo(array() As KeyValuePair(Of TKey, T), arrayIndex As Integer) Implements ICollection(Of KeyValuePair(Of TKey, T)).CopyTo
            Me.ToList().CopyTo(array, arrayIndex)
        End Sub

        Public Function ContainsKey(key As TKey) As Boolean Implements IDictionary(Of TKey, T).ContainsKey
            Return pDatabase.HashExists(_id, key.ToString())
        End Function

        Public Function Contains(item As KeyValuePair(Of TKey, T)) As Boolean Implements ICollection(Of KeyValuePair(Of TKey, T)).Contains
            Return ContainsKey(item.Key)
        End Function

        Public Function Remove(key As TKey) As Boolean Implements IDictionary(Of TKey, T).Remove
            Return pDatabase.HashDelete(_id, key.ToString())
        End Function

        Public Function Remove(item As KeyValuePair(Of TKey, T)) As Boolean Implements ICollection(Of KeyValuePair(Of TKey, T)).Remove
            Return Remove(item.Key)
        End Function

        Public Function TryGetValue(key As TKey, ByRef value As T) As Boolean Implements IDictionary(Of TKey, T).TryGetValue
            value = Item(key)
            Return ContainsKey(key)
        End Function

        Public Function GetEnumerator() As IEnumerator(Of KeyValuePair(Of TKey, T)) Implements IEnumerable(Of KeyValuePair(Of TKey, T)).GetEnumerator
            Return pDatabase.HashGetAll(_id).Select(Function(e) New KeyValuePair(Of TKey, T)(CType(CObj(CStr(e.Name)), TKey), RedisClient.mFromValue(Of T)(e.Value))).GetEnumerator()
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class
End Namespace
