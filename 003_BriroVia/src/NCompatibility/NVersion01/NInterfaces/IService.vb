Imports System.ServiceModel

Namespace NCompatibility.NVersion01.NInterfaces
''' <summary>
''' Contract of the first-generation file service at /Service.
''' </summary>
<ServiceContract()>
Public Interface IService

    ''' <summary>
    ''' The ServiceContract gives no Name, so WCF names the contract after the interface and uses
    ''' its default namespace. The operation names here must stay unchanged for existing clients.
    ''' </summary>
    <OperationContract()>
    Function mConnectionOk() As Boolean

    ''' <summary>
    ''' Each operation takes an EDirectory first, and WCF serializes it by its enum name, SEND or
    ''' RECEIVE.
    ''' </summary>
    <OperationContract()>
    Function mFileUpload(ByVal iDirectory As NEnums.EDirectory, ByVal iFile As NModels.MFile) As Boolean

    <OperationContract()>
    Function mFileExists(ByVal iDirectory As NEnums.EDirectory, ByVal iFileName As String) As Boolean

    <OperationContract()>
    Function mFileList(ByVal iDirectory As NEnums.EDirectory) As String()

    <OperationContract()>
    Function mFileDownload(ByVal iDirectory As NEnums.EDirectory, ByVal iFileName As String) As NModels.MFile

End Interface
End Namespace
