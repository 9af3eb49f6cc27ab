Imports BriroVia.NApplication
Imports BRIGHT_Framework_Lib_Log

Namespace NCompatibility.NVersion02.NIO

    ''' <summary>
    ''' Lists, checks, stores and returns files in one of two configured directories. Each method
    ''' maps the EDirectory value to a settings path, creates the directory if it is missing, and
    ''' passes client file names through mResolvePath, so no method reaches outside the chosen
    ''' directory.
    ''' </summary>
    Public Class Service
        Implements IService
        '''<summary>
        ''' Represents the interface of the host server.
        ''' </summary>

        'Variables.
        Private _index As Index

        Public Sub New(ByVal iIndex As Index)
            _index = iIndex
        End Sub

        ''' <summary>
        ''' Returns the bare names of the files directly in the directory, without subdirectories or
        ''' paths, never Nothing; on an error the names gathered so far are returned.
        ''' </summary>
        Public Function mFileList(iDirectory As BriroVia.NCompatibility.NVersion02.NIO.NEnums.EDirectory) As String() Implements IService.mFileList
            Dim vList As System.Collections.Generic.IList(Of String) = New System.Collections.Generic.List(Of String)
            Try
                Dim vDirectoryInfo As System.IO.DirectoryInfo = Nothing
                ' For a value other than UPLOAD or DOWNLOAD vDirectoryInfo stays Nothing, so the
                ' next line throws NullReferenceException, which is logged and gives an empty
                ' array.
                Select Case iDirectory
                    Case BriroVia.NCompatibility.NVersion02.NIO.NEnums.EDirectory.UPLOAD
                        vDirectoryInfo = New System.IO.DirectoryInfo(Memory.pSettings.pFileDirectoryToServer)
                    Case BriroVia.NCompatibility.NVersion02.NIO.NEnums.EDirectory.DOWNLOAD
                        vDirectoryInfo = New System.IO.DirectoryInfo(Memory.pSettings.pFileDirectoryToClient)
                End Select
                ' Creating the directory lets a fresh setup answer with an empty list instead of
                ' an error.
                If (Not vDirectoryInfo.Exists) Then vDirectoryInfo.Create()
                ' GetFiles does not guarantee any order, so callers should not rely on the order
                ' of the array.
                For Each vFileInfo As System.IO.FileInfo In vDirectoryInfo.GetFiles
                    vList.Add(vFileInfo.Name)
                Next
            Catch ex As Exception
                Log.mWrite(BRIGHT_Framework_Lib_Log.NEnums.EState.FAILURE_SYSTEM, ex)
            End Try
            Return vList.ToArray
        End Function

        ''' <summary>
        ''' False for a missing file, an unknown directory value, or a name that resolves outside
        ''' the directory, in which case mResolvePath throws and the exception is logged.
        ''' </summary>
        Public Function mFileExists(iDirectory As BriroVia.NCompatibility.NVersion02.NIO.NEnums.EDirectory, iFileName As String) As Boolean Implements IService.mFileExists
            Dim vCheck As Boolean = False
            Try
                Dim vDirectoryInfo As System.IO.DirectoryInfo = Nothing
                Select Case iDirectory
                    Case BriroVia.NCompatibility.NVersion02.NIO.NEnums.EDirectory.UPLOAD
                        vDirectoryInfo = New System.IO.DirectoryInfo(Memory.pSettings.pFileDirectoryToServer)
                    Case BriroVia.NCompatibility.NVersion02.NIO.NEnums.EDirectory.DOWNLOAD
                        vDirectoryInfo = New System.IO.DirectoryInfo(Memory.pSettings.pFileDirectoryToClient)
                End Select
                If (Not vDirectoryInfo.Exists) Then vDirectoryInfo.Create()
                ' FileInfo.Exists is also False when the name refers to a directory.
                vCheck = (New System.IO.FileInfo(mResolvePath(vDirectoryInfo, iFileName))).Exists
            Catch ex As Exception
                Log.mWrite(BRIGHT_Framework_Lib_Log.NEnums.EState.FAILURE_SYSTEM, ex)
            End Try
            Return vCheck
        End Function

        ''' <summary>
        ''' True only when the whole content was written; a Nothing model or content, an unknown
        ''' directory value or an escaping name is logged and gives False.
        ''' </summary>
        Public Function mFileUpload(ByVal iDirectory As BriroVia.NCompatibility.NVersion02.NIO.NEnums.EDirectory, iFile As BriroVia.NCompatibility.NVersion02.NIO.NModels.MFile) As Boolean Implements IService.mFileUpload
            Dim vCheck As Boolean = False
            Try
                Dim vDirectoryInfo As System.IO.DirectoryInfo = Nothing
                Select Case iDirectory
                    Case BriroVia.NCompatibility.NVersion02.NIO.NEnums.EDirectory.UPLOAD
                        vDirectoryInfo = New System.IO.DirectoryInfo(Memory.pSettings.pFileDirectoryToServer)
                    Case BriroVia.NCompatibility.NVersion02.NIO.NEnums.EDirectory.DOWNLOAD
                        vDirectoryInfo = New System.IO.DirectoryInfo(Memory.pSettings.pFileDirectoryToClient)
                End Select
                If (Not vDirectoryInfo.Exists) Then vDirectoryInfo.Create()

                'Datei schreiben.
                Dim vFileName As String = mResolvePath(vDirectoryInfo, iFile.pName)
                ' FileMode.Create truncates an existing file of the same name, so an upload
                ' silently replaces it.
                Using vFileStream As System.IO.FileStream = New System.IO.FileStream(vFileName, IO.FileMode.Create)
                    vFileStream.Write(iFile.pContent, 0, iFile.pContent.Length)
                    vFileStream.Close()
                End Using
                vCheck = True
            Catch ex As Exception
                Log.mWrite(BRIGHT_Framework_Lib_Log.NEnums.EState.FAILURE_SYSTEM, ex)
            End Try
            Return vCheck
        End Function

        ''' <summary>
        ''' Returns Nothing on any failure; a missing file raises FileNotFoundException, which is
        ''' logged.
        ''' </summary>
        Public Function mFileDownload(ByVal iDirectory As BriroVia.NCompatibility.NVersion02.NIO.NEnums.EDirectory, iFileName As String) As BriroVia.NCompatibility.NVersion02.NIO.NModels.MFile Implements IService.mFileDownload
            Dim vFile As BriroVia.NCompatibility.NVersion02.NIO.NModels.MFile = Nothing
            Try
                Dim vDirectoryInfo As System.IO.DirectoryInfo = Nothing
                Select Case iDirectory
                    Case BriroVia.NCompatibility.NVersion02.NIO.NEnums.EDirectory.UPLOAD
                        vDirectoryInfo = New System.IO.DirectoryInfo(Memory.pSettings.pFileDirectoryToServer)
                    Case BriroVia.NCompatibility.NVersion02.NIO.NEnums.EDirectory.DOWNLOAD
                        vDirectoryInfo = New System.IO.DirectoryInfo(Memory.pSettings.pFileDirectoryToClient)
                End Select
                If (Not vDirectoryInfo.Exists) Then vDirectoryInfo.Create()

                'Datei lesen.
                Dim vFileName As String = mResolvePath(vDirectoryInfo, iFileName)
                Dim vContent As Byte()
                Using vFileStream As System.IO.FileStream = New System.IO.FileStream(vFileName, IO.FileMode.Open, IO.FileAccess.Read)
                    ' VB array bounds are inclusive, so Length - 1 gives exactly Length bytes: a
                    ' 10-byte file gives indices 0 to 9, and an empty file gives Byte(-1), an
                    ' empty array. A file over Int32.MaxValue bytes overflows CInt, and the call
                    ' returns Nothing.
                    vContent = New Byte(CInt(vFileStream.Length - 1)) {}
                    vFileStream.Read(vContent, 0, CInt(vFileStream.Length))
                    vFileStream.Close()
                End Using
                ' The model carries the name as the caller sent it, not the resolved full path.
                vFile = New BriroVia.NCompatibility.NVersion02.NIO.NModels.MFile(iFileName, vContent)

            Catch ex As Exception
                Log.mWrite(BRIGHT_Framework_Lib_Log.NEnums.EState.FAILURE_SYSTEM, ex)
            End Try
            Return vFile
        End Function

        ''' <summary>
        ''' Joins a client file name to the directory and throws UnauthorizedAccessException when
        ''' the normalized result falls outside it.
        ''' </summary>
        Private Shared Function mResolvePath(ByVal iDirectoryInfo As System.IO.DirectoryInfo, ByVal iFileName As String) As String
            Dim vBase As String = iDirectoryInfo.FullName
            ' The trailing separator makes the prefix test compare whole directory names: without
            ' it, a base of C:\data would accept C:\data2\x.txt.
            If Not vBase.EndsWith(IO.Path.DirectorySeparatorChar.ToString()) Then vBase = vBase & IO.Path.DirectorySeparatorChar
            ' GetFullPath collapses ".." parts, so "..\x.txt" resolves into the parent and fails
            ' the test; an absolute name replaces the base in Combine and passes only if it lies
            ' inside the directory.
            Dim vFullName As String = IO.Path.GetFullPath(IO.Path.Combine(vBase, iFileName))
            ' The comparison ignores case, so a difference only in letter case does not count as
            ' leaving the directory.
            If Not vFullName.StartsWith(vBase, System.StringComparison.OrdinalIgnoreCase) Then
                Throw New System.UnauthorizedAccessException("The file name points outside of the directory.")
            End If
            Return vFullName
        End Function

    End Class
End Namespace
