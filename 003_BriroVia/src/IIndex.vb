Imports System.ServiceModel

''' <summary>
''' The service contract of the server: one operation per action, each taking that action's request
''' and returning its response.
''' </summary>
<ServiceContract(Name:="IIndex", Namespace:="http://tempuri.org/")>
Public Interface IIndex
    ''' <summary>
    ''' WCF exposes each operation under its method name, within the contract Name and Namespace
    ''' given above. The parameter name iRequest becomes the element name in the request message, so
    ''' renaming either the method or the parameter changes the wire contract that existing clients
    ''' call.
    ''' </summary>
    <OperationContract()> Function mSessionOpen(iRequest As NActions.NSessionOpen.NModels.Request) As NActions.NSessionOpen.NModels.Response
    <OperationContract()> Function mSessionClose(iRequest As NActions.NSessionClose.NModels.Request) As NActions.NSessionClose.NModels.Response
    <OperationContract()> Function mIsAvailable(iRequest As NActions.NIsAvailable.NModels.Request) As NActions.NIsAvailable.NModels.Response
    ''' <summary>
    ''' Every mAgent operation keeps the same one-request, one-response shape. Index implements each
    ''' one by building a new Handler from the matching NActions namespace and returning that
    ''' handler's mHandle result.
    ''' </summary>
    <OperationContract()> Function mAgentGetAbout(iRequest As NActions.NAgentGetAbout.NModels.Request) As NActions.NAgentGetAbout.NModels.Response
    <OperationContract()> Function mAgentGetClients(iRequest As NActions.NAgentGetClients.NModels.Request) As NActions.NAgentGetClients.NModels.Response
    <OperationContract()> Function mAgentGetDatabases(iRequest As NActions.NAgentGetDatabases.NModels.Request) As NActions.NAgentGetDatabases.NModels.Response
    <OperationContract()> Function mAgentGetPrintDevices(iRequest As NActions.NAgentGetPrintDevices.NModels.Request) As NActions.NAgentGetPrintDevices.NModels.Response
    <OperationContract()> Function mAgentGetPrintTemplates(iRequest As NActions.NAgentGetPrintTemplates.NModels.Request) As NActions.NAgentGetPrintTemplates.NModels.Response
    <OperationContract()> Function mAgentGetRequests(iRequest As NActions.NAgentGetRequests.NModels.Request) As NActions.NAgentGetRequests.NModels.Response
    <OperationContract()> Function mAgentGetSettings(iRequest As NActions.NAgentGetSettings.NModels.Request) As NActions.NAgentGetSettings.NModels.Response
    <OperationContract()> Function mAgentGetWeighDevices(iRequest As NActions.NAgentGetWeighDevices.NModels.Request) As NActions.NAgentGetWeighDevices.NModels.Response
    ''' <summary>
    ''' No operation sets IsOneWay, so WCF treats each one as request-reply. Every save and delete
    ''' call therefore waits for its response message, even when the caller ignores it.
    ''' </summary>
    <OperationContract()> Function mAgentSavePrintDevice(iRequest As NActions.NAgentSavePrintDevice.NModels.Request) As NActions.NAgentSavePrintDevice.NModels.Response
    <OperationContract()> Function mAgentSavePrintTemplate(iRequest As NActions.NAgentSavePrintTemplate.NModels.Request) As NActions.NAgentSavePrintTemplate.NModels.Response
    <OperationContract()> Function mAgentSaveSettings(iRequest As NActions.NAgentSaveSettings.NModels.Request) As NActions.NAgentSaveSettings.NModels.Response
    <OperationContract()> Function mAgentSaveWeighDevice(iRequest As NActions.NAgentSaveWeighDevice.NModels.Request) As NActions.NAgentSaveWeighDevice.NModels.Response
    <OperationContract()> Function mAgentDeletePrintDevice(iRequest As NActions.NAgentDeletePrintDevice.NModels.Request) As NActions.NAgentDeletePrintDevice.NModels.Response
    <OperationContract()> Function mAgentDeletePrintTemplate(iRequest As NActions.NAgentDeletePrintTemplate.NModels.Request) As NActions.NAgentDeletePrintTemplate.NModels.Response
    <OperationContract()> Function mAgentDeleteWeighDevice(iRequest As NActions.NAgentDeleteWeighDevice.NModels.Request) As NActions.NAgentDeleteWeighDevice.NModels.Response
    ''' <summary>
    ''' Each operation has its own Request and Response types in its own namespace. A change to one
    ''' action's models alters only that operation's messages.
    ''' </summary>
    <OperationContract()> Function mWeighMeasurement(iRequest As NActions.NWeighMeasurement.NModels.Request) As NActions.NWeighMeasurement.NModels.Response
    <OperationContract()> Function mPrintJob(iRequest As NActions.NPrintJob.NModels.Request) As NActions.NPrintJob.NModels.Response
    <OperationContract()> Function mFileInfo(iRequest As NActions.NFileInfo.NModels.Request) As NActions.NFileInfo.NModels.Response
    <OperationContract()> Function mFileList(iRequest As NActions.NFileList.NModels.Request) As NActions.NFileList.NModels.Response
    ''' <summary>
    ''' mFileToServer and mFileToClient carry file content in ordinary request and response
    ''' messages. Their size is therefore bounded by whatever message size limits the hosting
    ''' binding sets.
    ''' </summary>
    <OperationContract()> Function mFileToServer(iRequest As NActions.NFileToServer.NModels.Request) As NActions.NFileToServer.NModels.Response
    <OperationContract()> Function mFileToClient(iRequest As NActions.NFileToClient.NModels.Request) As NActions.NFileToClient.NModels.Response
    ''' <summary>
    ''' A new operation needs a member here, its Request and Response models, and a function in
    ''' Index that implements it. Index will not compile while any IIndex member is left
    ''' unimplemented.
    ''' </summary>
    <OperationContract()> Function mDatabaseExecute(iRequest As NActions.NDatabaseExecute.NModels.Request) As NActions.NDatabaseExecute.NModels.Response
End Interface
