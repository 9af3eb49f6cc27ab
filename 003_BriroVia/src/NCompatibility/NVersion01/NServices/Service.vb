Imports System.IO
Imports System.Runtime.CompilerServices
Imports System.ServiceModel


Imports BriroVia.NActions.NAgentGetAbout

Imports NFramework = BRIGHT_Framework_Lib_Log

Namespace NCompatibility.NVersion01.NServices
''' <summary>
''' Serves the version 01 file contract. Each operation maps EDirectory to one of two configured
''' folders and creates the folder if missing. Exceptions are logged and reported as False, an empty
''' list or Nothing.
''' </summary>
Public Class Service
Implements NInterfaces.IService

#Region "Attributes"

    Private _index As Index

#End Region

#Region "Constructor"

    Public Sub New(iIndex As Index)

        Me._index = iIndex

    End Sub

#End Region

#Region "Methods"

    Public Function mConnectionOk() As Boolean Implements NInterfaces.IService.mConnectionOk

        ' True shows only that the call reached the host.
        Return True

    End Function

    Public Function mFileUpload(
                               ByVal iDirectory As NEnums.EDirectory,
                               ByVal iFile As NModels.MFile
                               ) As Boolean Implements NInterfaces.IService.mFileUpload

        Dim __return As Boolean = False

        Try

            Dim __directoryInfo As DirectoryInfo = Nothing

            ' SEND selects the folder holding files for the client, and RECEIVE selects the folder
            ' for files sent to the server.
            Select Case iDirectory
                Case NEnums.EDirectory.SEND
                    __directoryInfo = New DirectoryInfo(NApplication.Memory.pSettings.pFileDirectoryToClient)

                Case NEnums.EDirectory.RECEIVE
                    __directoryInfo = New DirectoryInfo(NApplication.Memory.pSettings.pFileDirectoryToServer)

            End Select

            ' Created on demand so that the first use of a fresh folder succeeds.
            If (Not __directoryInfo.Exists) Then

                __directoryInfo.Create()

            End If

            ' A name resolving outside the folder makes mGetFilePath throw, and the upload returns
            ' False.
            Dim __filePath As String = Me.mGetFilePath(__directoryInfo, iFile.pFileName)

            ' FileMode.Create overwrites an existing file of the same name.
            Using __fileStream As New FileStream(__filePath, FileMode.Create)

                __fileStream.Write(iFile.pFileContent, 0, iFile.pFileContent.Length)

            End Using

            __return = True

        Catch e As Exception

            NFramework.Log.mWrite(NFramework.NEnums.EState.Crashed, e)

        End Try

        Return __return

    End Function

    Public Function mFileExists(
                               ByVal iDirectory As NEnums.EDirectory,
                               ByVal iFileName As String
                               ) As Boolean Implements NInterfaces.IService.mFileExists

        Dim __return As Boolean = False

        Try

            Dim __directoryInfo As DirectoryInfo = Nothing

            Select Case iDirectory
                Case NEnums.EDirectory.SEND
                    __directoryInfo = New DirectoryInfo(NApplication.Memory.pSettings.pFileDirectoryToClient)

                Case NEnums.EDirectory.RECEIVE
                    __directoryInfo = New DirectoryInfo(NApplication.Memory.pSettings.pFileDirectoryToServer)

            End Select

            If (Not __directoryInfo.Exists) Then

                __directoryInfo.Create()

            End If

            Dim __filePath As String = Me.mGetFilePath(__directoryInfo, iFileName)

            Dim __fileInfo As New FileInfo(__filePath)

            ' FileInfo.Exists is False for a directory of that name.
            __return = (__fileInfo.Exists)

        Catch e As Exception

            NFramework.Log.mWrite(NFramework.NEnums.EState.Crashed, e)

        End Try

        Return __return

    End Function

    Public Function mFileList(
                             ByVal iDirectory As NEnums.EDirectory
                             ) As String() Implements NInterfaces.IService.mFileList

        ' Returned even after an error, so the caller gets the names collected so far, or an empty
        ' array.
        Dim __listOfName As IList(Of String) = New List(Of String)()

        Try

            Dim __directoryInfo As DirectoryInfo = Nothing

            Select Case iDirectory
                Case NEnums.EDirectory.SEND
                    __directoryInfo = New DirectoryInfo(NApplication.Memory.pSettings.pFileDirectoryToClient)

                Case NEnums.EDirectory.RECEIVE
                    __directoryInfo = New DirectoryInfo(NApplication.Memory.pSettings.pFileDirectoryToServer)

            End Select

            If (Not __directoryInfo.Exists) Then

                __directoryInfo.Create()

            End If

            ' Lists only files directly in the folder, as bare names without paths.
            For Each __fileInfo As FileInfo In __directoryInfo.GetFiles()

                __listOfName.Add(__fileInfo.Name)

            Next

        Catch e As Exception

            NFramework.Log.mWrite(NFramework.NEnums.EState.Crashed, e)

        End Try

        Return __listOfName.ToArray()

    End Function

    Public Function mFileDownload(
                                 ByVal iDirectory As NEnums.EDirectory,
                                 ByVal iFileName As String
                                 ) As NModels.MFile Implements NInterfaces.IService.mFileDownload

        Dim __return As NModels.MFile = Nothing

        Try

            Dim __directoryInfo As DirectoryInfo = Nothing

            Select Case iDirectory
                Case NEnums.EDirectory.SEND
                    __directoryInfo = New DirectoryInfo(NApplication.Memory.pSettings.pFileDirectoryToClient)

                Case NEnums.EDirectory.RECEIVE
                    __directoryInfo = New DirectoryInfo(NApplication.Memory.pSettings.pFileDirectoryToServer)

            End Select

            If (Not __directoryInfo.Exists) Then

                __directoryInfo.Create()

            End If

            Dim __filePath As String = Me.mGetFilePath(__directoryInfo, iFileName)

            ' MFile loads the content and logs its own read errors. A missing file therefore
            ' yields an MFile whose content is Nothing, not a Nothing result.
            __return = New NModels.MFile(iFileName, __filePath)

        Catch e As Exception

            NFramework.Log.mWrite(NFramework.NEnums.EState.Crashed, e)
            ' Nothing is returned for failures before the MFile exists, such as a name rejected by
            ' mGetFilePath.
            __return = Nothing

        End Try

        Return __return

    End Function

    Private Function mGetFilePath(
                                 ByVal iDirectoryInfo As DirectoryInfo,
                                 ByVal iFileName As String
                                 ) As String

        ' Normalises the folder to exactly one trailing separator. "C:\Data" and "C:\Data\" both
        ' become "C:\Data\", so the prefix test below can't match a sibling such as "C:\DataX".
        Dim __basePath As String = iDirectoryInfo.FullName.TrimEnd(Path.DirectorySeparatorChar, Path.AltDirectorySeparatorChar) & Path.DirectorySeparatorChar
        ' GetFullPath collapses ".." segments, and Combine returns a rooted name unchanged. With
        ' base "C:\Data\", "..\x.txt" resolves to "C:\x.txt".
        Dim __filePath As String = Path.GetFullPath(Path.Combine(__basePath, iFileName))

        ' The comparison ignores case. Any resolved path not under the base folder throws.
        If Not __filePath.StartsWith(__basePath, StringComparison.OrdinalIgnoreCase) Then
            Throw New UnauthorizedAccessException("The file name '" & iFileName & "' is outside of the directory '" & iDirectoryInfo.FullName & "'.")
        End If

        Return __filePath

    End Function

#End Region

End Class

End Namespace
