' Wraps a loaded assembly together with the version and path read from its file on disk through
' FileVersionInfo. The version is therefore the file version resource, not the assembly identity
' version. All values are read once in the constructor, so setting pAssembly later does not
' refresh pVersion or pFilename.
Namespace BRIGHT_Framework.BS_Tools.BS_System
    Public Class Assembly
        Private _version As Version
        Private _filename As String
        Private _assembly As Reflection.Assembly

        Public Sub New(iAssembly As Reflection.Assembly)
            _assembly = iAssembly
            Dim info = Diagnostics.FileVersionInfo.GetVersionInfo(_assembly.Location)
            _version = New Version(info.FileMajorPart, info.FileMinorPart, info.FileBuildPart, info.FilePrivatePart)
            _filename = info.FileName
        End Sub

        Public Property pVersion As Version
            Get
                Return _version
            End Get
            Set(value As Version)
                _version = value
            End Set
        End Property

        Public Property pFilename As String
            Get
                Return _filename
            End Get
            Set(value As String)
                _filename = value
            End Set
        End Property

        Public ReadOnly Property pShortFilename As String
            Get
                ' For C:\bin\Foo.Bar.dll this returns Foo.Bar, and it follows any later change to
                ' pFilename.
                Return IO.Path.GetFileNameWithoutExtension(pFilename)
            End Get
        End Property

        Public Property pAssembly As Reflection.Assembly
            Get
                Return _assembly
            End Get
            Set(value As Reflection.Assembly)
                _assembly = value
            End Set
        End Property
    End Class
End Namespace
