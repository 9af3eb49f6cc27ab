' Static file and directory helpers, several of which turn failures into False or Nothing instead
' of exceptions. There is also a volume serial lookup through kernel32 and a file-name filter.
' Each method works on its own and none of them share state.
Imports System.Text.RegularExpressions
Imports System.Text

Namespace BRIGHT_Framework.BS_Tools.BS_System
    Public Class FileSystem

        ''' <summary>
        ''' Returns True when the directory already exists or was created, and False when creation
        ''' throws. An invalid path that makes the DirectoryInfo constructor throw is not caught
        ''' here.
        ''' </summary>
        Public Shared Function mCreateDirectoryIfNotExists(iPath As String) As Boolean
            Dim result = False
            Dim directory As New IO.DirectoryInfo(iPath)

            If Not directory.Exists Then
                Try
                    directory.Create()
                    result = True
                Catch ex As Exception
                    result = False
                End Try
            Else
                result = True
            End If

            Return result
        End Function

        ''' <summary>
        ''' The Try block turns an invalid or inaccessible path into False instead of an exception.
        ''' </summary>
        Public Shared Function mFileExists(iFilePath As String) As Boolean
            Dim state = False

            Try
                Dim file As New IO.FileInfo(iFilePath)
                state = file.Exists()
            Catch ex As Exception
                state = False
            End Try

            Return state
        End Function

        ''' <summary>
        ''' Same pattern as mFileExists, applied to directories.
        ''' </summary>
        Public Shared Function mDirectoryExists(iDirectoryPath As String) As Boolean
            Dim state = False

            Try
                Dim directory As New IO.DirectoryInfo(iDirectoryPath)
                state = directory.Exists()
            Catch ex As Exception
                state = False
            End Try

            Return state
        End Function

        ''' <summary>
        ''' Moves iSource over iDestination with a rollback. An existing destination is first
        ''' renamed to a GUID-named file beside it, then the move runs and the backup is deleted. If
        ''' the move throws, the Finally block finds the backup still present and moves it back to
        ''' iDestination before the exception propagates. The method therefore either returns True
        ''' or throws.
        ''' </summary>
        Public Shared Function mFileMove(iSource As String, iDestination As String) As Boolean
            Dim result = False
            Dim destinationFile As New IO.FileInfo(iDestination)
            Dim backupFile As String = Nothing

            Try
                If destinationFile.Exists Then
                    backupFile = destinationFile.Directory.FullName & "\" & Guid.NewGuid().ToString() & destinationFile.Extension
                    destinationFile.MoveTo(backupFile)
                End If

                IO.File.Move(iSource, iDestination)
                If backupFile IsNot Nothing Then
                    IO.File.Delete(backupFile)
                End If

                result = True
            Finally
                ' After a successful move the backup is already deleted, so this branch acts only
                ' on the failure path.
                If backupFile IsNot Nothing AndAlso IO.File.Exists(backupFile) Then
                    IO.File.Move(backupFile, iDestination)
                End If
            End Try

            Return result
        End Function


        ''' <summary>
        ''' Reads the volume serial number through GetVolumeInformation and formats it as uppercase
        ''' hex without padding, e.g. 305419896 becomes 12345678. A negative Int32 shows as its
        ''' eight-digit two's-complement form. Returns Nothing when the call returns False or
        ''' throws.
        ''' </summary>
        Public Shared Function mGetDiskSerial(iPath As String) As String
            Dim serial As String = Nothing

            Try
                Dim volumeNameBuf As New StringBuilder(50)
                Dim fileSystemNameBuf As New StringBuilder(50)
                Dim volumeSerialNumber As Integer
                Dim maxComponentLength As Integer
                Dim fileSystemFlags As Integer

                If GetVolumeInformation("C:\", volumeNameBuf, 50,
                                        volumeSerialNumber, maxComponentLength, fileSystemFlags, fileSystemNameBuf, 50) Then

                    System.Runtime.InteropServices.Marshal.GetLastWin32Error()
                    serial = volumeSerialNumber.ToString("X")

                End If
            Catch ex As Exception

            End Try

            Return serial
        End Function

        Public Shared Function mDirectoryCreatDate(iDirectoryPath As String) As Date?
            Dim date_ As Date = Nothing

            Try
                Dim directory As New IO.DirectoryInfo(iDirectoryPath)
                date_ = directory.CreationTime
            Catch ex As Exception
                date_ = Nothing
            End Try

            Return date_
        End Function

        ''' <summary>
        ''' Removes every character other than letters, digits, space and - . , _ $ %, so "a/b?.txt"
        ''' becomes "ab.txt". Input made only of disallowed characters gives an empty string.
        ''' </summary>
        Public Shared Function mGetSafeFileName(iFileName As String) As String
            Dim regex As New Regex("[^a-zA-Z0-9\-\.,_\$% ]")
            Return regex.Replace(iFileName, "")
        End Function

#Region "Kern"
        Friend Declare Auto Function GetVolumeInformation Lib "kernel32.dll" (ByVal drive As String, <System.Runtime.InteropServices.Out()> ByVal volumeName As StringBuilder, ByVal volumeNameBufLen As Integer, <System.Runtime.InteropServices.Out()> ByRef volSerialNumber As Integer, <System.Runtime.InteropServices.Out()> ByRef maxFileNameLen As Integer, <System.Runtime.InteropServices.Out()> ByRef fileSystemFlags As Integer, <System.Runtime.InteropServices.Out()> ByVal fileSystemName As StringBuilder, ByVal fileSystemNameBufLen As Integer) As Boolean
#End Region

    End Class
End Namespace
