Option Strict On
Option Explicit On

Imports System.IO
Imports System.Runtime.Serialization

Imports NFramework = BRIGHT_Framework_Lib_Log

Namespace NCompatibility.NVersion01.NModels
''' <summary>
''' Only the members marked DataMember (pFileName and pFileContent) are serialized. The fields
''' themselves are not.
''' </summary>
<DataContract()>
Public Class MFile
#Region "Attributes"

    Private _fileName As String = Nothing
    Private _fileContent As Byte() = Nothing

#End Region

#Region "Constructor"

    ''' <summary>
    ''' Reads the file at iPath right away; the name is stored independently of that path. A failed
    ''' read is logged by mLoadFile, leaving pFileContent as Nothing, and the constructor ignores
    ''' the Boolean result.
    ''' </summary>
    Public Sub New(
                  ByVal iFileName As String,
                  ByVal iPath As String
                  )

        Me._fileName = iFileName
        Me.mLoadFile(iPath)

    End Sub

#End Region

#Region "Functions"

    Private Function mLoadFile(
                              ByVal iPath As String
                              ) As Boolean

        Dim __return As Boolean = False

        Try

            Using __fileStream As New FileStream(iPath, FileMode.Open, FileAccess.Read)

                ' An upper bound of Length - 1 yields exactly Length bytes. A 10-byte file gives
                ' indexes 0 to 9, and an empty file gives bound -1, a zero-length array.
                ReDim Me._fileContent(CInt(__fileStream.Length - 1))

                __fileStream.Read(Me._fileContent, 0, CInt(__fileStream.Length))
                __fileStream.Close()
            End Using

            __return = True

        Catch e As Exception
            ' Any failure, such as a missing file, is logged and the function returns False
            ' instead of throwing.
            NFramework.Log.mWrite(NFramework.NEnums.EState.Crashed, e)
        End Try

        Return __return

    End Function

#End Region

#Region "Properties"

    ''' <summary>
    ''' Gets or sets the file name.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <DataMember()>
    Public Property pFileName() As String
        Get
            Return Me._fileName
        End Get
        Set(ByVal iValue As String)
            Me._fileName = iValue
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the file content.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <DataMember()>
    Public Property pFileContent() As Byte()
        Get
            Return Me._fileContent
        End Get
        Set(ByVal iValue As Byte())
            Me._fileContent = iValue
        End Set
    End Property

#End Region

End Class

End Namespace
