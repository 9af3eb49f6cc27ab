' Lists the names of the files in the directory for the requested direction, after checking that
' the direction is one of the two allowed values.
Imports System.IO
Imports BriroVia.NActions.NFileList.NModels
Imports BriroVia.NData.NEnums
Imports BriroVia.NGeneral.NEnums
Imports BriroVia.NGeneral.NExceptions
Imports BriroVia.NGeneral.NModels

Namespace NActions.NFileList
    Public Class Handler
        Inherits FileHandler(Of NModels.Request, NModels.Response)
        Public Sub New(iIndex As Index)
            MyBase.New(iIndex, ERequestAction.FILE_LIST)

        End Sub


        Protected Overrides Function mGetResponse(iRequest As NGeneral.NModels.Request) As NGeneral.NModels.Response
            mValidate(iRequest)

            Dim fileNames As String() = mGetFileNames(iRequest)

            Return New NModels.Response(fileNames)
        End Function

        Private Sub mValidate(iRequest As NModels.Request)
            If Not iRequest.pFileDirection = EFileDirection.TOSERVER AndAlso Not iRequest.pFileDirection = EFileDirection.TOCLIENT Then
                Throw New RequiredInputException("pFileFolder")
            End If
        End Sub

        Private Function mGetFileNames(iRequest As NModels.Request) As String()
            Dim directory As String = mGetDirectory(iRequest.pFileDirection)

            ' DirectoryInfo.GetFiles throws DirectoryNotFoundException if the directory does not
            ' exist.
            Dim directoryInfo As New DirectoryInfo(directory)
            Dim files As FileInfo() = directoryInfo.GetFiles()

            ' GetFiles returns only files directly in this directory, not those in subdirectories,
            ' and only bare names go back, without paths.
            Return files.Select(Function(q) q.Name).ToArray()
        End Function
    End Class
End Namespace
