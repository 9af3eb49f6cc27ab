Imports BRIGHT_Framework.NMemory.NStorages.NCache

Namespace Web
    ''' <summary>RedisCache against the redis-server on 127.0.0.1:6379 (.ci/run starts it).</summary>
    Public Class StorageTests

        <Serializable>
        Public Class Animal
            Public Property Name As String
            Public Property Weight As Decimal
        End Class

        <Fact>
        Public Sub RedisCacheStoresAndReadsBackValuesAndObjects()
            Dim lCache As New RedisCache
            ' A fresh GUID as key keeps one run's values apart from any other's on the shared
            ' server.
            Dim lKey As String = Guid.NewGuid.ToString
            ' A fractional decimal checks that the object's value survives the round trip
            ' unchanged.
            lCache.mSet(Of Animal)(lKey, New Animal With {.Name = "Cow", .Weight = 612.5D})
            lCache.mSet(Of Integer)(lKey & "-count", 7)
            ' A second instance reads the value, so the read does not rely on anything held by the
            ' instance that wrote it.
            Dim lRead As Animal = New RedisCache().mGet(Of Animal)(lKey)
            Assert.Equal("Cow", lRead.Name)
            Assert.Equal(612.5D, lRead.Weight)
            Assert.Equal(7, lCache.mGet(Of Integer)(lKey & "-count"))
            ' A new value replaces the one the key holds.
            lCache.mSet(Of Animal)(lKey, New Animal With {.Name = "Cow", .Weight = 640D})
            lCache.mSet(Of Integer)(lKey & "-count", 8)
            Assert.Equal(640D, lCache.mGet(Of Animal)(lKey).Weight)
            Assert.Equal(8, lCache.mGet(Of Integer)(lKey & "-count"))
            ' Only the ending of the key is checked, which leaves room for mKeys to return keys
            ' with a prefix.
            Assert.Contains(lCache.mKeys(), Function(k) k.EndsWith(lKey))

            ' Storing Nothing under the key leaves nothing to read, and mGet then gives Nothing.
            lCache.mSet(Of Animal)(lKey, Nothing)
            Assert.Null(lCache.mGet(Of Animal)(lKey))
        End Sub

        <Fact>
        Public Sub RedisCacheListsKeepFieldsUntilRemoved()
            Dim lCache As New RedisCache
            Dim lList As String = Guid.NewGuid.ToString
            lCache.mListSet(Of String)(lList, "a", "first")
            ' One list holds fields of different types, and each is read back with its own type
            ' argument.
            lCache.mListSet(Of Byte())(lList, "b", {1, 2, 3})
            Assert.Equal("first", lCache.mListGet(Of String)(lList, "a"))
            Assert.Equal(New Byte() {1, 2, 3}, lCache.mListGet(Of Byte())(lList, "b"))

            ' Given a field, mListRemove drops only that field, so "b" is the one key left.
            lCache.mListRemove(lList, "a")
            Assert.Equal({"b"}, lCache.mListKeys(lList).ToArray)
            ' Given no field, mListRemove drops the whole list, after which mListKeys is empty
            ' rather than failing.
            lCache.mListRemove(lList)
            Assert.Empty(lCache.mListKeys(lList))
        End Sub

    End Class
End Namespace
