' Typed list of FileOffset entries kept in CollectionBase's InnerList; Read refills it from a
' binary stream and Write emits the entries back in list order, four bytes each.
Imports System.IO

Namespace BRIGHT_Framework.GetDocText.Doc
    Friend Class FileOffsetCollection
        Inherits CollectionBase

        Public Function Add(ByVal offset As FileOffset) As Integer

            Return Me.InnerList.Add(offset)

        End Function

        Public Function Add(ByVal offset As UInt32) As Integer

            Return Me.Add(New FileOffset(offset))

        End Function

        Public Sub AddRange(ByVal offsets As FileOffsetCollection)

            Me.InnerList.AddRange(offsets)

        End Sub

        Public Sub Remove(ByVal offset As FileOffset)

            Me.InnerList.Remove(offset)

        End Sub

        ''' <summary>
        ''' Empties the list and then reads exactly count offsets; a null reader leaves the current
        ''' contents untouched, and a count of zero or less just clears it.
        ''' </summary>
        Public Sub Read(ByVal reader As BinaryReader, ByVal count As Integer)
            If (reader Is Nothing) Then

                Return

            End If

            Me.Clear()
            For i As Integer = 0 To count - 1

                Dim offset As New FileOffset()
                offset.Read(reader)

                Me.Add(offset)

            Next

        End Sub

        ''' <summary>
        ''' Writes entries in index order so a later Read with the same count restores them; a null
        ''' writer writes nothing.
        ''' </summary>
        Public Sub Write(ByVal writer As BinaryWriter)
            If (writer Is Nothing) Then

                Return

            End If

            For i As Integer = 0 To Me.Count - 1

                Me.Item(i).Write(writer)

            Next

        End Sub

        Default Public Property Item(ByVal index As Integer) As FileOffset
            Get

                Return CType(Me.InnerList(index), FileOffset)

            End Get
            Set(ByVal value As FileOffset)

                Me.InnerList(index) = value

            End Set
        End Property


    End Class
End Namespace
