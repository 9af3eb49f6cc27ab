Imports System.ServiceModel

Namespace NCompatibility.NVersion02.NIO
    ''' <summary>
    ''' Contract of the file service at /IO.
    ''' </summary>
    <ServiceContract()>
    Public Interface IService
        ''' <summary>
        ''' WCF matches calls by operation name, so the order of these members does not affect
        ''' clients. EDirectory here is NIO.NEnums, a separate type from the first-generation
        ''' EDirectory.
        ''' </summary>
        <OperationContract()>
        Function mFileList(ByVal iDirectory As NEnums.EDirectory) As String()
        <OperationContract()>
        Function mFileExists(ByVal iDirectory As NEnums.EDirectory, ByVal iFileName As String) As Boolean
        <OperationContract()>
        Function mFileUpload(ByVal iDirectory As NEnums.EDirectory, ByVal iFile As NModels.MFile) As Boolean
        <OperationContract()>
        Function mFileDownload(ByVal iDirectory As NEnums.EDirectory, ByVal iFileName As String) As NModels.MFile
    End Interface
End Namespace
