Namespace BRIGHT_Framework.BS_Tools.BS_System
    Public Class AssemblyInfo
        Public Shared ReadOnly Property pAssemblyVersionList As IList(Of Assembly)
            Get
                Return mAssemblyList()
            End Get
        End Property

        Private Shared Function mAssemblyList() As IList(Of Assembly)
            Dim list As IList(Of Assembly) = New List(Of Assembly)

            For Each assembly In (From iAssembly As Reflection.Assembly In System.Web.Compilation.BuildManager.GetReferencedAssemblies() Select iAssembly).ToList()
                list.Add(New Assembly(assembly))
            Next

            list = (From iInfo In list Order By iInfo.pShortFilename Select iInfo).ToList()
            Return list
        End Function

    End Class
End Namespace
