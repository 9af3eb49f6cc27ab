''' <summary>
''' The service behind IIndex: hands each call to a new handler of its action (a handler may keep
''' state of its own, such as a database connection).
''' </summary>
Public Class Index
    Implements IIndex

    ''' <summary>
    ''' Each call builds a fresh handler and passes Me, so the handler can reach this service
    ''' instance. Index caches no handler, so two calls never share a handler object.
    ''' </summary>
    Public Function mSessionOpen(iRequest As NActions.NSessionOpen.NModels.Request) As NActions.NSessionOpen.NModels.Response Implements IIndex.mSessionOpen
        ' mHandle runs on the calling thread, and its response is returned unchanged. If it
        ' throws, Index does not catch the exception, so it reaches WCF and the client sees a
        ' fault.
        Return New NActions.NSessionOpen.Handler(Me).mHandle(iRequest)
    End Function

    Public Function mSessionClose(iRequest As NActions.NSessionClose.NModels.Request) As NActions.NSessionClose.NModels.Response Implements IIndex.mSessionClose
        Return New NActions.NSessionClose.Handler(Me).mHandle(iRequest)
    End Function

    Public Function mIsAvailable(iRequest As NActions.NIsAvailable.NModels.Request) As NActions.NIsAvailable.NModels.Response Implements IIndex.mIsAvailable
        Return New NActions.NIsAvailable.Handler(Me).mHandle(iRequest)
    End Function

    ''' <summary>
    ''' The Implements clause binds this function to IIndex.mAgentGetAbout by that member, not by
    ''' matching names. WCF takes the operation name from the interface method, so renaming this
    ''' class method alone leaves the wire contract unchanged.
    ''' </summary>
    Public Function mAgentGetAbout(iRequest As NActions.NAgentGetAbout.NModels.Request) As NActions.NAgentGetAbout.NModels.Response Implements IIndex.mAgentGetAbout
        Return New NActions.NAgentGetAbout.Handler(Me).mHandle(iRequest)
    End Function

    Public Function mAgentGetClients(iRequest As NActions.NAgentGetClients.NModels.Request) As NActions.NAgentGetClients.NModels.Response Implements IIndex.mAgentGetClients
        Return New NActions.NAgentGetClients.Handler(Me).mHandle(iRequest)
    End Function

    Public Function mAgentGetDatabases(iRequest As NActions.NAgentGetDatabases.NModels.Request) As NActions.NAgentGetDatabases.NModels.Response Implements IIndex.mAgentGetDatabases
        Return New NActions.NAgentGetDatabases.Handler(Me).mHandle(iRequest)
    End Function

    Public Function mAgentGetPrintDevices(iRequest As NActions.NAgentGetPrintDevices.NModels.Request) As NActions.NAgentGetPrintDevices.NModels.Response Implements IIndex.mAgentGetPrintDevices
        Return New NActions.NAgentGetPrintDevices.Handler(Me).mHandle(iRequest)
    End Function

    Public Function mAgentGetPrintTemplates(iRequest As NActions.NAgentGetPrintTemplates.NModels.Request) As NActions.NAgentGetPrintTemplates.NModels.Response Implements IIndex.mAgentGetPrintTemplates
        Return New NActions.NAgentGetPrintTemplates.Handler(Me).mHandle(iRequest)
    End Function

    Public Function mAgentGetRequests(iRequest As NActions.NAgentGetRequests.NModels.Request) As NActions.NAgentGetRequests.NModels.Response Implements IIndex.mAgentGetRequests
        Return New NActions.NAgentGetRequests.Handler(Me).mHandle(iRequest)
    End Function

    Public Function mAgentGetSettings(iRequest As NActions.NAgentGetSettings.NModels.Request) As NActions.NAgentGetSettings.NModels.Response Implements IIndex.mAgentGetSettings
        Return New NActions.NAgentGetSettings.Handler(Me).mHandle(iRequest)
    End Function

    Public Function mAgentGetWeighDevices(iRequest As NActions.NAgentGetWeighDevices.NModels.Request) As NActions.NAgentGetWeighDevices.NModels.Response Implements IIndex.mAgentGetWeighDevices
        Return New NActions.NAgentGetWeighDevices.Handler(Me).mHandle(iRequest)
    End Function

    ''' <summary>
    ''' Index holds no lock and keeps no order between calls. How concurrent save and delete calls
    ''' on the same item interact is left to the handlers and to the service's concurrency settings.
    ''' </summary>
    Public Function mAgentSavePrintDevice(iRequest As NActions.NAgentSavePrintDevice.NModels.Request) As NActions.NAgentSavePrintDevice.NModels.Response Implements IIndex.mAgentSavePrintDevice
        Return New NActions.NAgentSavePrintDevice.Handler(Me).mHandle(iRequest)
    End Function

    Public Function mAgentSavePrintTemplate(iRequest As NActions.NAgentSavePrintTemplate.NModels.Request) As NActions.NAgentSavePrintTemplate.NModels.Response Implements IIndex.mAgentSavePrintTemplate
        Return New NActions.NAgentSavePrintTemplate.Handler(Me).mHandle(iRequest)
    End Function

    Public Function mAgentSaveSettings(iRequest As NActions.NAgentSaveSettings.NModels.Request) As NActions.NAgentSaveSettings.NModels.Response Implements IIndex.mAgentSaveSettings
        Return New NActions.NAgentSaveSettings.Handler(Me).mHandle(iRequest)
    End Function

    Public Function mAgentSaveWeighDevice(iRequest As NActions.NAgentSaveWeighDevice.NModels.Request) As NActions.NAgentSaveWeighDevice.NModels.Response Implements IIndex.mAgentSaveWeighDevice
        Return New NActions.NAgentSaveWeighDevice.Handler(Me).mHandle(iRequest)
    End Function

    Public Function mAgentDeletePrintDevice(iRequest As NActions.NAgentDeletePrintDevice.NModels.Request) As NActions.NAgentDeletePrintDevice.NModels.Response Implements IIndex.mAgentDeletePrintDevice
        Return New NActions.NAgentDeletePrintDevice.Handler(Me).mHandle(iRequest)
    End Function

    Public Function mAgentDeletePrintTemplate(iRequest As NActions.NAgentDeletePrintTemplate.NModels.Request) As NActions.NAgentDeletePrintTemplate.NModels.Response Implements IIndex.mAgentDeletePrintTemplate
        Return New NActions.NAgentDeletePrintTemplate.Handler(Me).mHandle(iRequest)
    End Function

    Public Function mAgentDeleteWeighDevice(iRequest As NActions.NAgentDeleteWeighDevice.NModels.Request) As NActions.NAgentDeleteWeighDevice.NModels.Response Implements IIndex.mAgentDeleteWeighDevice
        Return New NActions.NAgentDeleteWeighDevice.Handler(Me).mHandle(iRequest)
    End Function

    ''' <summary>
    ''' This call follows the same dispatch as the others: one new handler per request, with the
    ''' response returned directly.
    ''' </summary>
    Public Function mWeighMeasurement(iRequest As NActions.NWeighMeasurement.NModels.Request) As NActions.NWeighMeasurement.NModels.Response Implements IIndex.mWeighMeasurement
        Return New NActions.NWeighMeasurement.Handler(Me).mHandle(iRequest)
    End Function

    Public Function mPrintJob(iRequest As NActions.NPrintJob.NModels.Request) As NActions.NPrintJob.NModels.Response Implements IIndex.mPrintJob
        Return New NActions.NPrintJob.Handler(Me).mHandle(iRequest)
    End Function

    Public Function mFileInfo(iRequest As NActions.NFileInfo.NModels.Request) As NActions.NFileInfo.NModels.Response Implements IIndex.mFileInfo
        Return New NActions.NFileInfo.Handler(Me).mHandle(iRequest)
    End Function

    Public Function mFileList(iRequest As NActions.NFileList.NModels.Request) As NActions.NFileList.NModels.Response Implements IIndex.mFileList
        Return New NActions.NFileList.Handler(Me).mHandle(iRequest)
    End Function

    ''' <summary>
    ''' Index neither reads nor buffers file content for either transfer direction. The bytes stay
    ''' inside the request and response models that the handler receives and builds.
    ''' </summary>
    Public Function mFileToServer(iRequest As NActions.NFileToServer.NModels.Request) As NActions.NFileToServer.NModels.Response Implements IIndex.mFileToServer
        Return New NActions.NFileToServer.Handler(Me).mHandle(iRequest)
    End Function

    Public Function mFileToClient(iRequest As NActions.NFileToClient.NModels.Request) As NActions.NFileToClient.NModels.Response Implements IIndex.mFileToClient
        Return New NActions.NFileToClient.Handler(Me).mHandle(iRequest)
    End Function

    ''' <summary>
    ''' Index does no check of its own on the request before the handler sees it, including a null
    ''' request. Any validation of this action's request happens inside NDatabaseExecute.Handler.
    ''' </summary>
    Public Function mDatabaseExecute(iRequest As NActions.NDatabaseExecute.NModels.Request) As NActions.NDatabaseExecute.NModels.Response Implements IIndex.mDatabaseExecute
        Return New NActions.NDatabaseExecute.Handler(Me).mHandle(iRequest)
    End Function
End Class
