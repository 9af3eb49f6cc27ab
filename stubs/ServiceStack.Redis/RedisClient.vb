' Stand-in for ServiceStack.Redis's RedisClient and typed client, which can't be had: only the
' members the framework calls, handed on to StackExchange.Redis. Byte arrays and strings are
' stored as they are, other values as JSON.
Imports StackExchange.Redis

Public Interface IRedisClient
    Property Password As String
    ReadOnly Property DbSize As Long
    Function [Get](Of T)(key As String) As T
    Function [Set](Of T)(key As String, value As T, expiresIn As TimeSpan) As Boolean
    Function Remove(key As String) As Boolean
    Function ExecLuaAsString(body As String, ParamArray args As String()) As String
    Function [As](Of T)() As Generic.IRedisTypedClient(Of T)
    Function ExpireEntryIn(key As String, expireIn As TimeSpan) As Boolean
    Function GetHashKeys(hashId As String) As List(Of String)
    Function SearchKeys(pattern As String) As List(Of String)
End Interface

Public Class RedisClient
    Implements IRedisClient

    Private ReadOnly _host As String
    Private _password As String
    Private _connection As ConnectionMultiplexer

    Public Sub New(host As String)
        _host = host
    End Sub

    Friend ReadOnly Property pDatabase As IDatabase
        Get
            If _connection Is Nothing Then
                Dim lOptions As ConfigurationOptions = ConfigurationOptions.Parse(_host)
                lOptions.Password = _password
                lOptions.AllowAdmin = True
                _connection = ConnectionMultiplexer.Connect(lOptions)
            End If
            Return _connection.GetDatabase()
        End Get
    End Property

    Public Property Password As String Implements IRedisClient.Password
        Get
            Return _password
        End Get
        Set(value As String)
            _password = value
            _connection = Nothing
        End Set
    End Property

    Public ReadOnly Property DbSize As Long Implements IRedisClient.DbSize
        Get
            Return CLng(pDatabase.Execute("DBSIZE"))
        End Get
    End Property

    Friend Shared Function mToValue(Of T)(value As T) As RedisValue
        If TypeOf CObj(value) Is Byte() Then Return CType(CObj(value), Byte())
        If TypeOf CObj(value) Is String Then Return CStr(CObj(value))
        ' Values other than byte arrays and strings are written as Newtonsoft.Json text in this
        ' stub, whereas ServiceStack.Redis serializes them with its own ServiceStack.Text
        ' serializer, so the stored text of such a value may not match what that library would
        ' store or read.
        Return Newtonsoft.Json.JsonConvert.SerializeObject(value)
    End Function

    Friend Shared Function mFromValue(Of T)(value As RedisValue) As T
        If value.IsNull Then Return Nothing
        If GetType(T) Is GetType(Byte()) Then Return CObj(CType(value, Byte()))
        If GetType(T) Is GetType(String) Then Return CObj(CStr(value))
        Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of T)(CStr(value))
    End Function

    Public Function [Get](Of T)(key As String) As T Implements IRedisClient.Get
        Return mFromValue(Of T)(pDatabase.StringGet(key))
    End Function

    ''' <summary>Sets the value, over one the key already holds, with its expiry.</summary>
    Public Function [Set](Of T)(key As String, value As T, expiresIn As TimeSpan) As Boolean Implements IRedisClient.Set
        Return pDatabase.StringSet(key, mToValue(value), expiresIn)
    End Function

    Public Function Remove(key As String) As Boolean Implements IRedisClient.Remove
        Return pDatabase.KeyDelete(key)
    End Function

    Public Function ExecLuaAsString(body As String, ParamArray args As String()) As String Implements IRedisClient.ExecLuaAsString
        Return CStr(pDatabase.ScriptEvaluate(body, Nothing, args.Select(Function(a) CType(a, RedisValue)).ToArray()))
    End Function

    Public Function [As](Of T)() As Generic.IRedisTypedClient(Of T) Implements IRedisClient.As
        Return New Generic.RedisTypedClient(Of T)(Me)
    End Function

    Public Function ExpireEntryIn(key As String, expireIn As TimeSpan) As Boolean Implements IRedisClient.ExpireEntryIn
        Return pDatabase.KeyExpire(key, expireIn)
    End Function

    Public Function GetHashKeys(hashId As String) As List(Of String) Implements IRedisClient.GetHashKeys
        Return pDatabase.HashKeys(hashId).Select(Function(k) CStr(k)).ToList()
    End Function

    ''' <summary>The keys that match a pattern in the KEYS syntax.</summary>
    Public Function SearchKeys(pattern As String) As List(Of String) Implements IRedisClient.SearchKeys
        Dim lResult As RedisResult() = CType(pDatabase.Execute("KEYS", pattern), RedisResult())
        Return lResult.Select(Function(k) CStr(k)).ToList()
    End Function
End Class
