' Applies agent settings from a request. The hosting port and both file directories are checked as
' required first. Then five values are written into the shared NApplication.Memory.pSettings
' object, and that same object is persisted through the settings collection. Because memory is
' changed before the save call, the running settings already hold the new values when mSave runs.
Namespace NActions.NAgentSaveSettings

    Public Class Handler
        Inherits NGeneral.NModels.Handler(Of NModels.Request, NModels.Response)

        'Constructor
        '----------------------------------

        Public Sub New(ByVal iIndex As Index)
            MyBase.New(iIndex, NData.NEnums.ERequestAction.AGENT_SAVESETTINGS, True)

        End Sub


        'General
        '----------------------------------

        Protected Overrides Function mGetResponse(iRequest As NGeneral.NModels.Request) As NGeneral.NModels.Response

            'Validate request
            mValidate(iRequest)

            'Save settings
            mSaveSettings(iRequest)

            'Return
            Return New NModels.Response(NGeneral.NEnums.EResponseState.OK)

        End Function

        ''' <summary>
        ''' Only the three string members are checked; the SSL and logging flags are Booleans and
        ''' always carry a value.
        ''' </summary>
        Private Sub mValidate(iRequest As NModels.Request)

            'Datamembers (required)
            mValidateRequired(iRequest, Function(q) q.pHostingPort)
            mValidateRequired(iRequest, Function(q) q.pDirectoryToServer)
            mValidateRequired(iRequest, Function(q) q.pDirectoryToClient)

        End Sub
        ''' <summary>
        ''' The port is copied as the request's string without conversion. The in-memory settings
        ''' are replaced one field at a time before the save.
        ''' </summary>
        Private Sub mSaveSettings(ByVal iRequest As NModels.Request)

            'Assign memory values
            NApplication.Memory.pSettings.pHostingPort = iRequest.pHostingPort
            NApplication.Memory.pSettings.pHostingSsl = iRequest.pHostingSsl
            NApplication.Memory.pSettings.pFileDirectoryToServer = iRequest.pDirectoryToServer
            NApplication.Memory.pSettings.pFileDirectoryToClient = iRequest.pDirectoryToClient
            NApplication.Memory.pSettings.pLogEnabled = iRequest.pLogEnabled

            'Save settings
            NApplication.Memory.pCollections.pSettings.mSave(NApplication.Memory.pSettings)

        End Sub


    End Class

End Namespace
