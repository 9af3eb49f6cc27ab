' Answers a file info request: it validates the name and direction, resolves the file under that
' direction's directory, and wraps the resulting FileInfo in a response. mGetFilePath refuses any
' name that resolves outside the directory.
Imports System.IO
Imports BriroVia.NActions.NFileInfo.NModels
Imports BriroVia.NData.NEnums
Imports BriroVia.NGeneral.NEnums
Imports BriroVia.NGeneral.NExceptions
Imports BriroVia.NGeneral.NModels

Namespace NActions.NFileInfo
    Public Class Handler
        Inherits FileHandler(Of NModels.Request, NModels.Response)
        Public Sub New(iIndex As Index)
            MyBase.New(iIndex, ERequestAction.FILE_INFO)

        End Sub


        Protected Overrides Function mGetResponse(iRequest As NGeneral.NModels.Request) As NGeneral.NModels.Response
            mValidate(iRequest)

            Dim fileInfo As FileInfo = mGetFileInfo(iRequest)

            Return New NModels.Response(fileInfo)
        End Function

        Private Sub mValidate(iRequest As NModels.Request)
            mValidateRequired(iRequest, Function(q) q.pFileName)
            ' Only TOSERVER and TOCLIENT pass; any other enum value fails before a path is built.
            If Not iRequest.pFileDirection = EFileDirection.TOSERVER AndAlso Not iRequest.pFileDirection = EFileDirection.TOCLIENT Then
                Throw New RequiredInputException("pFileFolder")
            End If
        End Sub

        Private Function mGetFileInfo(iRequest As NModels.Request) As FileInfo
            Return New FileInfo(mGetFilePath(iRequest.pFileDirection, iRequest.pFileName))
        End Function

        Private Function mGetFilePath(iFileDirection As EFileDirection, iFileName As String) As String
            Dim directory As String = mGetDirectory(iFileDirection)
            Dim filePath As String = directory & iFileName

            ' An empty directory resolves as the current directory. The separator added below
            ' keeps C:\data2 from matching the base C:\data.
            Dim basePath As String = Path.GetFullPath(If(String.IsNullOrEmpty(directory), ".", directory))
            If Not basePath.EndsWith(Path.DirectorySeparatorChar.ToString()) Then
                basePath &= Path.DirectorySeparatorChar
            End If
            ' Example: base C:\data\ with name ..\x.txt gives C:\x.txt, which lacks the prefix, so
            ' UnauthorizedAccessException is thrown. Case is ignored in the comparison.
            If Not Path.GetFullPath(filePath).StartsWith(basePath, StringComparison.OrdinalIgnoreCase) Then
                Throw New UnauthorizedAccessException(iFileName)
            End If

            Return filePath
        End Function
    End Class
End Namespace
