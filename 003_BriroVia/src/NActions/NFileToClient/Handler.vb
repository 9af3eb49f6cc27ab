' Sends a file to the client. It validates the name, resolves it under the TOCLIENT directory with
' a containment check, reads the whole file into a byte array, and returns the bytes with the
' requested name.
Imports System.IO
Imports BriroVia.NActions.NFileToClient.NModels
Imports BriroVia.NData.NEnums
Imports BriroVia.NGeneral.NEnums
Imports BriroVia.NGeneral.NExceptions
Imports BriroVia.NGeneral.NModels

Namespace NActions.NFileToClient
    Public Class Handler
        Inherits FileHandler(Of NModels.Request, NModels.Response)
        Public Sub New(iIndex As Index)
            MyBase.New(iIndex, ERequestAction.FILE_TOCLIENT)

        End Sub


        Protected Overrides Function mGetResponse(iRequest As NGeneral.NModels.Request) As NGeneral.NModels.Response
            mValidate(iRequest)

            Dim fileContent As Byte() = mGetContent(iRequest)

            ' The request is cast to this action's Request type to echo the file name back in the
            ' response.
            Return New NModels.Response(CType(iRequest, NModels.Request).pFileName, fileContent)
        End Function

        Private Sub mValidate(iRequest As NModels.Request)
            mValidateRequired(iRequest, Function(q) q.pFileName)
        End Sub

        Private Function mGetContent(iRequest As NModels.Request) As Byte()
            Dim fileContent As Byte() = Nothing

            Dim filePath As String = mGetFilePath(EFileDirection.TOCLIENT, iRequest.pFileName)
            ' A missing file raises FileNotFound with the requested name before any stream is
            ' opened.
            If Not File.Exists(filePath) Then
                Throw New FileNotFound(iRequest.pFileName)
            End If

            Using stream As New FileStream(filePath, FileMode.Open, FileAccess.Read)
                ' The array is sized from the stream length; for an empty file the upper bound is
                ' -1, giving a zero-length array.
                ReDim fileContent(0 To CInt(stream.Length - 1))
                stream.Read(fileContent, 0, CInt(stream.Length))
            End Using

            Return fileContent
        End Function

        Private Function mGetFilePath(iFileDirection As EFileDirection, iFileName As String) As String
            Dim directory As String = mGetDirectory(iFileDirection)
            Dim filePath As String = directory & iFileName

            Dim basePath As String = Path.GetFullPath(If(String.IsNullOrEmpty(directory), ".", directory))
            If Not basePath.EndsWith(Path.DirectorySeparatorChar.ToString()) Then
                basePath &= Path.DirectorySeparatorChar
            End If
            ' Names that resolve outside the base directory, such as ..\secret.txt, throw
            ' UnauthorizedAccessException. Case is ignored in the comparison.
            If Not Path.GetFullPath(filePath).StartsWith(basePath, StringComparison.OrdinalIgnoreCase) Then
                Throw New UnauthorizedAccessException(iFileName)
            End If

            Return filePath
        End Function
    End Class
End Namespace
