' Stores an uploaded file. It requires a name and content, resolves the name under the TOSERVER
' directory, refuses names that resolve outside it, writes the bytes, and returns a plain OK
' response.
Imports BriroVia.NActions.NFileToServer.NModels
Imports BriroVia.NData.NEnums
Imports BriroVia.NGeneral.NEnums
Imports BriroVia.NGeneral.NModels

Namespace NActions.NFileToServer
    Public Class Handler
        Inherits FileHandler(Of NModels.Request, NModels.Response)
        Public Sub New(iIndex As Index)
            MyBase.New(iIndex, ERequestAction.FILE_TOSERVER)

        End Sub


        Protected Overrides Function mGetResponse(iRequest As NGeneral.NModels.Request) As NGeneral.NModels.Response
            mValidate(iRequest)

            mSaveFile(iRequest)

            Return New NModels.Response(EResponseState.OK)
        End Function

        Private Sub mValidate(iRequest As NModels.Request)
            mValidateRequired(iRequest, Function(q) q.pFileName)
            mValidateRequired(iRequest, Function(q) q.pFileContent)
        End Sub

        Private Sub mSaveFile(iRequest As NModels.Request)
            Dim path As String = mGetFilePath(EFileDirection.TOSERVER, iRequest.pFileName)
            ' FileMode.Create replaces an existing file of the same name, truncating it before the
            ' bytes are written.
            Using stream As New IO.FileStream(path, IO.FileMode.Create)
                stream.Write(iRequest.pFileContent, 0, iRequest.pFileContent.Length)
            End Using
        End Sub

        Private Function mGetFilePath(iFileDirection As EFileDirection, iFileName As String) As String
            Dim directory As String = mGetDirectory(iFileDirection)
            Dim filePath As String = directory & iFileName

            ' The separator is appended so a sibling folder sharing the base's prefix does not
            ' pass. The comparison is case-insensitive, and an empty directory means the current
            ' directory.
            Dim basePath As String = IO.Path.GetFullPath(If(String.IsNullOrEmpty(directory), ".", directory))
            If Not basePath.EndsWith(IO.Path.DirectorySeparatorChar.ToString()) Then
                basePath &= IO.Path.DirectorySeparatorChar
            End If
            If Not IO.Path.GetFullPath(filePath).StartsWith(basePath, StringComparison.OrdinalIgnoreCase) Then
                Throw New UnauthorizedAccessException(iFileName)
            End If

            Return filePath
        End Function
    End Class
End Namespace
