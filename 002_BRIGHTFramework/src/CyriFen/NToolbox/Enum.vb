' Generic reflection helpers that list, look up and map the public static fields of a type, which
' for an enum are its members. Every method reads the same field set, so names, values and items
' line up with each other.
Namespace BRIGHT_Framework.NToolbox
    Public Class [Enum]

        Public Shared Function mGetNames(Of GType)() As String()
            Return GetType(GType).GetFields(Reflection.BindingFlags.Static Or Reflection.BindingFlags.[Public]).Select(Function(f As Reflection.FieldInfo) f.Name).ToArray()
        End Function

        Public Shared Function mGetValues(Of GType)() As Object()
            Return GetType(GType).GetFields(Reflection.BindingFlags.Static Or Reflection.BindingFlags.[Public]).Select(Function(f As Reflection.FieldInfo) f.GetValue(Nothing)).ToArray()
        End Function

        ''' <summary>
        ''' An unknown name yields Nothing converted to GType, which for an enum is its zero member,
        ''' e.g. mGetValue(Of EShutdownAction)("X") gives NONE.
        ''' </summary>
        Public Shared Function mGetValue(Of GType)(iName As String) As GType
            Return GetType(GType).GetFields(Reflection.BindingFlags.Static Or Reflection.BindingFlags.[Public]).Where(Function(f As Reflection.FieldInfo) f.Name = iName).Select(Function(f As Reflection.FieldInfo) f.GetValue(Nothing)).FirstOrDefault()
        End Function

        Public Shared Function mGetName(Of GType)(iValue As GType) As String
            ' The comparison is late-bound on Object values, and when no field matches, Nothing is
            ' returned.
            Return GetType(GType).GetFields(Reflection.BindingFlags.Static Or Reflection.BindingFlags.[Public]).Where(Function(f As Reflection.FieldInfo) f.GetValue(Nothing) = iValue).Select(Function(f As Reflection.FieldInfo) f.Name).FirstOrDefault()
        End Function

        Public Shared Function mGetItems(Of GType)() As IDictionary(Of String, GType)
            Dim dictionary As IDictionary(Of String, GType) = New Dictionary(Of String, GType)()
            ' Field names are unique within a type, so Add does not hit duplicate keys.
            For Each field In GetType(GType).GetFields(Reflection.BindingFlags.Static Or Reflection.BindingFlags.[Public])
                dictionary.Add(field.Name, CType(field.GetValue(Nothing), GType))
            Next

            Return dictionary
        End Function

    End Class

End Namespace
