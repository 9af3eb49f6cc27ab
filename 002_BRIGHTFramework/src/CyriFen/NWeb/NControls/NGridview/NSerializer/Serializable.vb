' Saves an object's non-public instance fields to a binary stream by reflection and reads them
' back in the same order. mWrite and mRead walk the same cached field list, sorted by name, so the
' stream holds no field names and both sides must see the same fields. Nullable values, strings
' and lists are written behind a Boolean presence flag, lists also carry an element count, and
' each list element writes or reads its own fields. Field lists are cached per runtime type in a
' shared dictionary guarded by a lock.
Imports System.Collections.Generic
Imports System.IO
Imports System.Reflection

Namespace BRIGHT_Framework.NWeb.NControls.NGridview.NSerializer

  <Serializable()> _
  Public Class Serializable

#Region "Private Variables"

    ''' <summary>
    ''' Type (Fields) Infos (Key: Type, Value : List of Field Infos)
    ''' </summary>
    Private Shared _type As IDictionary(Of Type, IList(Of FieldInfo)) = New Dictionary(Of Type, IList(Of FieldInfo))

#End Region

#Region "Constructors"

#End Region

#Region "Methods"

    Protected Friend Sub mWrite(ByVal iBinaryWriter As BinaryWriter)
      For Each m As FieldInfo In mGetFields()
        Dim t As Type = m.FieldType
        ' Enums are handled as their underlying type, so an Int32-backed enum is written as a
        ' plain Int32. Fields whose type matches no case are skipped on both sides, which keeps
        ' the layout aligned.
        If t.IsEnum Then t = System.Enum.GetUnderlyingType(t)

        Select Case True
          Case t Is GetType(Nullable(Of Boolean))
            Dim bQ As Nullable(Of Boolean) = m.GetValue(Me)
            iBinaryWriter.Write(bQ.HasValue)
            If bQ.HasValue Then iBinaryWriter.Write(bQ.Value)

          Case t Is GetType(Boolean)
            Dim b As Boolean = m.GetValue(Me)
            iBinaryWriter.Write(b)

          Case t Is GetType(Nullable(Of Int32))
            Dim iQ As Nullable(Of Int32) = m.GetValue(Me)
            iBinaryWriter.Write(iQ.HasValue)
            If iQ.HasValue Then iBinaryWriter.Write(iQ.Value)

          Case t Is GetType(Int32)
            Dim i As Int32 = m.GetValue(Me)
            iBinaryWriter.Write(i)

          Case t Is GetType(String)
            Dim s As String = m.GetValue(Me)
            Dim hV As Boolean = s IsNot Nothing
            iBinaryWriter.Write(hV)
            If hV Then iBinaryWriter.Write(s)

          ' Matches only fields declared exactly as IList(Of T), because Is compares exact types;
          ' a field declared as List(Of T) falls through and is not written.
          Case t.GetGenericArguments.Length = 1 AndAlso t Is GetType(IList(Of )).MakeGenericType({t.GetGenericArguments(0)})

            Dim l As IList = m.GetValue(Me)
            Dim hV As Boolean = l IsNot Nothing
            iBinaryWriter.Write(hV)
            If hV = True Then
              iBinaryWriter.Write(l.Count)

              ' Each element writes its own fields in turn. A list of two items produces True, the
              ' count 2, then the first element's fields, then the second's.
              For Each o As Serializable In l
                o.mWrite(iBinaryWriter)
              Next

            End If

        End Select

      Next

    End Sub

    ''' <summary>
    ''' Must consume exactly the layout mWrite produced, field by field in the same sorted order.
    ''' </summary>
    Protected Friend Sub mRead(ByVal iBinaryReader As BinaryReader)

      For Each m As FieldInfo In mGetFields()
        Dim t As Type = m.FieldType
        If t.IsEnum Then t = System.Enum.GetUnderlyingType(t)

        Select Case True
          Case t Is GetType(Nullable(Of Boolean))
            If iBinaryReader.ReadBoolean() = True Then
              m.SetValue(Me, iBinaryReader.ReadBoolean())
            Else
              m.SetValue(Me, Nothing)
            End If

          Case t Is GetType(Boolean)
            m.SetValue(Me, iBinaryReader.ReadBoolean())

          Case t Is GetType(Nullable(Of Int32))
            If iBinaryReader.ReadBoolean() Then
              m.SetValue(Me, iBinaryReader.ReadInt32())
            Else
              m.SetValue(Me, Nothing)
            End If

          Case t Is GetType(Int32)
            m.SetValue(Me, iBinaryReader.ReadInt32())

          Case t Is GetType(String)
            ' When the presence flag is False, the field is not assigned and keeps whatever value
            ' it already had.
            If iBinaryReader.ReadBoolean() Then
              m.SetValue(Me, iBinaryReader.ReadString())
            End If

          Case t.GetGenericArguments.Length = 1 AndAlso t Is GetType(IList(Of )).MakeGenericType({t.GetGenericArguments(0)})

            If iBinaryReader.ReadBoolean() Then
              Dim count As Int32 = iBinaryReader.ReadInt32()

              ' The new List(Of T) is assigned to the field before its elements are read.
              ' Activator.CreateInstance needs T to have a parameterless constructor.
              Dim l As IList = Activator.CreateInstance(GetType(List(Of )).MakeGenericType({t.GetGenericArguments(0)}))
              m.SetValue(Me, l)

              ' Runs count times; a count of zero leaves an empty list.
              For i = 1 To count
                Dim o As Serializable = Activator.CreateInstance(t.GetGenericArguments(0))
                o.mRead(iBinaryReader)
                l.Add(o)

              Next
            End If

        End Select
      Next

    End Sub

#Region "Private Methods"

    ''' <summary>
    ''' Get Fields Info of Current Type
    ''' </summary>
    ''' <returns>Fields Info (List)</returns>
    Private Function mGetFields() As IList(Of FieldInfo)
      Dim m As IList(Of FieldInfo) = Nothing

      ' The lock stops two first calls for the same type from both adding an entry, since
      ' Dictionary.Add throws on a duplicate key.
      SyncLock Serializable._type
        Dim t As Type = Me.GetType()
        If Serializable._type.ContainsKey(t) = False Then
          m = New List(Of FieldInfo)
          Serializable._type.Add(t, m)

          For Each f As FieldInfo In t.GetFields(BindingFlags.Instance Or BindingFlags.NonPublic)
            ' Fields marked NonSerialized are left out of both writing and reading.
            If f.GetCustomAttributes(GetType(NonSerializedAttribute), True).Length > 0 Then Continue For

            m.Add(f)
          Next

          ' Sorting by name gives a fixed order to the cached list, which is the order both mWrite
          ' and mRead use.
          m = (From d In m Order By d.Name Select d).ToList()
          Serializable._type(t) = m
        End If

        m = Serializable._type(t)
      End SyncLock

      Return m
    End Function

#End Region

#End Region

  End Class

End Namespace
