Imports System.Runtime.Serialization
Imports System.ServiceModel

' The service reference to the server's Index: the contract, its client and the data contracts,
' each under the name and namespace the server gives its own type, so both meet on the wire.
Namespace NCommunication.NService

    ''' <summary>
    ''' Holds the namespace prefix that every data contract below joins with its own suffix. The
    ''' prefix ends in a dot, so a suffix such as "NGeneral.NEnums" is appended with no separator.
    ''' DataContractSerializer matches a type by its name and namespace together, so changing this
    ''' prefix takes every type off the names the server reads and writes.
    ''' </summary>
    Friend Module Contract
        Friend Const NS As String = "http://schemas.datacontract.org/2004/07/BriroVia."
    End Module

#Region "Contract and client"
    ''' <summary>
    ''' The contract name and namespace, together with each method name, form the SOAP action of
    ''' every call, for example the namespace followed by "IIndex/mSessionOpen". Renaming this Name
    ''' or any method below changes the action the server has to recognise.
    ''' </summary>
    <ServiceContract(Name:="IIndex", Namespace:="http://tempuri.org/")>
    Public Interface IIndex
        ''' <summary>
        ''' Every operation takes one request object and returns one response object. None is marked
        ''' IsOneWay, so each call blocks until the reply arrives or the binding's SendTimeout runs
        ''' out; Connection.mGetService sets that timeout only when a value is given. This response
        ''' carries a pSessionGUID of the same kind every Request sends in its own pSessionGUID.
        ''' </summary>
        <OperationContract()> Function mSessionOpen(iRequest As SessionOpen_Request) As SessionOpen_Response
        <OperationContract()> Function mSessionClose(iRequest As SessionClose_Request) As SessionClose_Response
        ''' <summary>
        ''' Both IsAvailable classes add no members, so the whole answer is the pState, pCode and
        ''' pMessage of the base Response.
        ''' </summary>
        <OperationContract()> Function mIsAvailable(iRequest As IsAvailable_Request) As IsAvailable_Response
        <OperationContract()> Function mAgentGetAbout(iRequest As AgentGetAbout_Request) As AgentGetAbout_Response
        ''' <summary>
        ''' The Agent operations form get, save and delete groups over settings, print devices,
        ''' print templates and weigh devices. Each save request has the same members as the
        ''' matching list item, and each delete request carries only one guid string.
        ''' </summary>
        <OperationContract()> Function mAgentGetClients(iRequest As AgentGetClients_Request) As AgentGetClients_Response
        <OperationContract()> Function mAgentGetDatabases(iRequest As AgentGetDatabases_Request) As AgentGetDatabases_Response
        <OperationContract()> Function mAgentGetPrintDevices(iRequest As AgentGetPrintDevices_Request) As AgentGetPrintDevices_Response
        <OperationContract()> Function mAgentGetPrintTemplates(iRequest As AgentGetPrintTemplates_Request) As AgentGetPrintTemplates_Response
        <OperationContract()> Function mAgentGetRequests(iRequest As AgentGetRequests_Request) As AgentGetRequests_Response
        <OperationContract()> Function mAgentGetSettings(iRequest As AgentGetSettings_Request) As AgentGetSettings_Response
        <OperationContract()> Function mAgentGetWeighDevices(iRequest As AgentGetWeighDevices_Request) As AgentGetWeighDevices_Response
        <OperationContract()> Function mAgentSavePrintDevice(iRequest As AgentSavePrintDevice_Request) As AgentSavePrintDevice_Response
        <OperationContract()> Function mAgentSavePrintTemplate(iRequest As AgentSavePrintTemplate_Request) As AgentSavePrintTemplate_Response
        <OperationContract()> Function mAgentSaveSettings(iRequest As AgentSaveSettings_Request) As AgentSaveSettings_Response
        <OperationContract()> Function mAgentSaveWeighDevice(iRequest As AgentSaveWeighDevice_Request) As AgentSaveWeighDevice_Response
        <OperationContract()> Function mAgentDeletePrintDevice(iRequest As AgentDeletePrintDevice_Request) As AgentDeletePrintDevice_Response
        <OperationContract()> Function mAgentDeletePrintTemplate(iRequest As AgentDeletePrintTemplate_Request) As AgentDeletePrintTemplate_Response
        <OperationContract()> Function mAgentDeleteWeighDevice(iRequest As AgentDeleteWeighDevice_Request) As AgentDeleteWeighDevice_Response
        ''' <summary>
        ''' The weigh and print operations take device and template guids as strings, the same type
        ''' the device and template lists return in pGuid.
        ''' </summary>
        <OperationContract()> Function mWeighMeasurement(iRequest As WeighMeasurement_Request) As WeighMeasurement_Response
        <OperationContract()> Function mPrintJob(iRequest As PrintJob_Request) As PrintJob_Response
        <OperationContract()> Function mFileInfo(iRequest As FileInfo_Request) As FileInfo_Response
        <OperationContract()> Function mFileList(iRequest As FileList_Request) As FileList_Response
        ''' <summary>
        ''' mFileToServer and mFileToClient move a whole file in one message as a Byte() member.
        ''' With its default text encoding, BasicHttpBinding writes bytes as base64, four characters
        ''' for every three bytes. Under the 600000000 limits set in Connection.mGetService, a file
        ''' of about 450,000,000 bytes (600,000,000 × 3 / 4) already fills the message before any
        ''' other content.
        ''' </summary>
        <OperationContract()> Function mFileToServer(iRequest As FileToServer_Request) As FileToServer_Response
        <OperationContract()> Function mFileToClient(iRequest As FileToClient_Request) As FileToClient_Response
        ''' <summary>
        ''' The request and the response each carry an array of actions whose element type is an
        ''' abstract base. The concrete action classes can travel only because of the KnownType
        ''' attributes on the two outer contracts.
        ''' </summary>
        <OperationContract()> Function mDatabaseExecute(iRequest As DatabaseExecute_Request) As DatabaseExecute_Response
    End Interface

    ''' <summary>
    ''' Wraps the contract in ClientBase, whose Channel property is the proxy that each method below
    ''' passes its request to unchanged. ClientBase opens the channel on the first call if Open was
    ''' not called. Once a call faults the channel, the client stays Faulted and has to be aborted
    ''' and replaced by a new one from Connection.mGetService.
    ''' </summary>
    Public Class IndexClient
        Inherits ClientBase(Of IIndex)
        Implements IIndex

        ''' <summary>
        ''' Takes the binding and address directly, so no endpoint is read from a configuration
        ''' file. Connection.mGetService builds both.
        ''' </summary>
        Public Sub New(iBinding As Channels.Binding, iRemoteAddress As EndpointAddress)
            MyBase.New(iBinding, iRemoteAddress)
        End Sub

        ''' <summary>
        ''' Like each method below, this adds nothing to the request. A transport fault or a timeout
        ''' comes out of the Channel call as an exception, not as a Response with pState FAILED, so
        ''' callers handle both outcomes.
        ''' </summary>
        Public Function mSessionOpen(iRequest As SessionOpen_Request) As SessionOpen_Response Implements IIndex.mSessionOpen
            Return Channel.mSessionOpen(iRequest)
        End Function
        Public Function mSessionClose(iRequest As SessionClose_Request) As SessionClose_Response Implements IIndex.mSessionClose
            Return Channel.mSessionClose(iRequest)
        End Function
        Public Function mIsAvailable(iRequest As IsAvailable_Request) As IsAvailable_Response Implements IIndex.mIsAvailable
            Return Channel.mIsAvailable(iRequest)
        End Function
        Public Function mAgentGetAbout(iRequest As AgentGetAbout_Request) As AgentGetAbout_Response Implements IIndex.mAgentGetAbout
            Return Channel.mAgentGetAbout(iRequest)
        End Function
        Public Function mAgentGetClients(iRequest As AgentGetClients_Request) As AgentGetClients_Response Implements IIndex.mAgentGetClients
            Return Channel.mAgentGetClients(iRequest)
        End Function
        Public Function mAgentGetDatabases(iRequest As AgentGetDatabases_Request) As AgentGetDatabases_Response Implements IIndex.mAgentGetDatabases
            Return Channel.mAgentGetDatabases(iRequest)
        End Function
        Public Function mAgentGetPrintDevices(iRequest As AgentGetPrintDevices_Request) As AgentGetPrintDevices_Response Implements IIndex.mAgentGetPrintDevices
            Return Channel.mAgentGetPrintDevices(iRequest)
        End Function
        Public Function mAgentGetPrintTemplates(iRequest As AgentGetPrintTemplates_Request) As AgentGetPrintTemplates_Response Implements IIndex.mAgentGetPrintTemplates
            Return Channel.mAgentGetPrintTemplates(iRequest)
        End Function
        ''' <summary>
        ''' pFromSerialno is the only member this request adds to the base.
        ''' </summary>
        Public Function mAgentGetRequests(iRequest As AgentGetRequests_Request) As AgentGetRequests_Response Implements IIndex.mAgentGetRequests
            Return Channel.mAgentGetRequests(iRequest)
        End Function
        Public Function mAgentGetSettings(iRequest As AgentGetSettings_Request) As AgentGetSettings_Response Implements IIndex.mAgentGetSettings
            Return Channel.mAgentGetSettings(iRequest)
        End Function
        Public Function mAgentGetWeighDevices(iRequest As AgentGetWeighDevices_Request) As AgentGetWeighDevices_Response Implements IIndex.mAgentGetWeighDevices
            Return Channel.mAgentGetWeighDevices(iRequest)
        End Function
        Public Function mAgentSavePrintDevice(iRequest As AgentSavePrintDevice_Request) As AgentSavePrintDevice_Response Implements IIndex.mAgentSavePrintDevice
            Return Channel.mAgentSavePrintDevice(iRequest)
        End Function
        Public Function mAgentSavePrintTemplate(iRequest As AgentSavePrintTemplate_Request) As AgentSavePrintTemplate_Response Implements IIndex.mAgentSavePrintTemplate
            Return Channel.mAgentSavePrintTemplate(iRequest)
        End Function
        Public Function mAgentSaveSettings(iRequest As AgentSaveSettings_Request) As AgentSaveSettings_Response Implements IIndex.mAgentSaveSettings
            Return Channel.mAgentSaveSettings(iRequest)
        End Function
        Public Function mAgentSaveWeighDevice(iRequest As AgentSaveWeighDevice_Request) As AgentSaveWeighDevice_Response Implements IIndex.mAgentSaveWeighDevice
            Return Channel.mAgentSaveWeighDevice(iRequest)
        End Function
        Public Function mAgentDeletePrintDevice(iRequest As AgentDeletePrintDevice_Request) As AgentDeletePrintDevice_Response Implements IIndex.mAgentDeletePrintDevice
            Return Channel.mAgentDeletePrintDevice(iRequest)
        End Function
        Public Function mAgentDeletePrintTemplate(iRequest As AgentDeletePrintTemplate_Request) As AgentDeletePrintTemplate_Response Implements IIndex.mAgentDeletePrintTemplate
            Return Channel.mAgentDeletePrintTemplate(iRequest)
        End Function
        Public Function mAgentDeleteWeighDevice(iRequest As AgentDeleteWeighDevice_Request) As AgentDeleteWeighDevice_Response Implements IIndex.mAgentDeleteWeighDevice
            Return Channel.mAgentDeleteWeighDevice(iRequest)
        End Function
        Public Function mWeighMeasurement(iRequest As WeighMeasurement_Request) As WeighMeasurement_Response Implements IIndex.mWeighMeasurement
            Return Channel.mWeighMeasurement(iRequest)
        End Function
        Public Function mPrintJob(iRequest As PrintJob_Request) As PrintJob_Response Implements IIndex.mPrintJob
            Return Channel.mPrintJob(iRequest)
        End Function
        Public Function mFileInfo(iRequest As FileInfo_Request) As FileInfo_Response Implements IIndex.mFileInfo
            Return Channel.mFileInfo(iRequest)
        End Function
        Public Function mFileList(iRequest As FileList_Request) As FileList_Response Implements IIndex.mFileList
            Return Channel.mFileList(iRequest)
        End Function
        Public Function mFileToServer(iRequest As FileToServer_Request) As FileToServer_Response Implements IIndex.mFileToServer
            Return Channel.mFileToServer(iRequest)
        End Function
        Public Function mFileToClient(iRequest As FileToClient_Request) As FileToClient_Response Implements IIndex.mFileToClient
            Return Channel.mFileToClient(iRequest)
        End Function
        ''' <summary>
        ''' The ODBC name and the database user's password travel inside the request body next to
        ''' the actions, under whatever transport security Settings.pSSLEnabled selected.
        ''' </summary>
        Public Function mDatabaseExecute(iRequest As DatabaseExecute_Request) As DatabaseExecute_Response Implements IIndex.mDatabaseExecute
            Return Channel.mDatabaseExecute(iRequest)
        End Function
    End Class
#End Region

#Region "Enums"
    ''' <summary>
    ''' Enum data contracts travel as member names, not numbers, so reordering members changes only
    ''' the local numeric values. OK is first and therefore 0, which means a Response built locally
    ''' without setting pState reads as OK. If the server sends a name not listed here, the whole
    ''' message fails to deserialize.
    ''' </summary>
    <DataContract(Name:="EResponseState", Namespace:=NS & "NGeneral.NEnums")>
    Public Enum EResponseState
        <EnumMember()> OK
        <EnumMember()> FAILED
    End Enum

    ''' <summary>
    ''' UNKNOWN, as the first member, is what a FileInfo or FileList request sends when
    ''' pFileDirection is left unset.
    ''' </summary>
    <DataContract(Name:="EFileDirection", Namespace:=NS & "NGeneral.NEnums")>
    Public Enum EFileDirection
        <EnumMember()> UNKNOWN
        <EnumMember()> TOSERVER
        <EnumMember()> TOCLIENT
    End Enum

    ''' <summary>
    ''' These names are the wire values of pBrightCode for print devices. A device list holding a
    ''' code not listed here cannot be read at all.
    ''' </summary>
    <DataContract(Name:="EPrintDevice", Namespace:=NS & "NData.NEnums")>
    Public Enum EPrintDevice
        <EnumMember()> UNKNOWN
        <EnumMember()> ZEBRA
        <EnumMember()> FILE
    End Enum

    ''' <summary>
    ''' Serves weigh devices in the same way as EPrintDevice serves print devices. An unlisted code
    ''' from the server makes the whole device list unreadable.
    ''' </summary>
    <DataContract(Name:="EWeighDevice", Namespace:=NS & "NData.NEnums")>
    Public Enum EWeighDevice
        <EnumMember()> UNKNOWN
        <EnumMember()> NAWI
        <EnumMember()> RANDOM
    End Enum

    ''' <summary>
    ''' TEXT is 0, so an argument whose pType is never set goes out as TEXT.
    ''' </summary>
    <DataContract(Name:="EPrintJobArgument", Namespace:=NS & "NData.NEnums")>
    Public Enum EPrintJobArgument
        <EnumMember()> TEXT
        <EnumMember()> BARCODE
    End Enum

    ''' <summary>
    ''' Named as the admin program reads them; each wire value is the server's member name.
    ''' Undefined never travels. Test is the server's IS_AVAILABLE, the availability check.
    ''' </summary>
    <DataContract(Name:="ERequestAction", Namespace:=NS & "NData.NEnums")>
    Public Enum ERequestAction
        ''' <summary>
        ''' Being the first member, this is also the value 0 that a new
        ''' AgentGetRequests_Response_Request holds until pAction is filled from a reply.
        ''' </summary>
        Undefined
        ''' <summary>
        ''' Each Value sets the wire name apart from the VB name. The VB members can be renamed
        ''' freely, but the strings must stay exactly as the server spells them.
        ''' </summary>
        <EnumMember(Value:="SESSION_OPEN")> SessionOpen
        <EnumMember(Value:="SESSION_CLOSE")> SessionClose
        <EnumMember(Value:="IS_AVAILABLE")> Test
        <EnumMember(Value:="AGENT_GETABOUT")> AgentGetAbout
        <EnumMember(Value:="AGENT_GETCLIENTS")> AgentGetClients
        <EnumMember(Value:="AGENT_GETDATABASES")> AgentGetDatabases
        <EnumMember(Value:="AGENT_GETPRINTDEVICES")> AgentGetPrintDevices
        <EnumMember(Value:="AGENT_GETPRINTTEMPLATES")> AgentGetPrintTemplates
        <EnumMember(Value:="AGENT_GETREQUESTS")> AgentGetRequests
        <EnumMember(Value:="AGENT_GETSETTINGS")> AgentGetSettings
        <EnumMember(Value:="AGENT_GETWEIGHDEVICES")> AgentGetWeighDevices
        <EnumMember(Value:="AGENT_SAVEPRINTDEVICE")> AgentSavePrintDevice
        <EnumMember(Value:="AGENT_SAVEPRINTTEMPLATE")> AgentSavePrintTemplate
        <EnumMember(Value:="AGENT_SAVESETTINGS")> AgentSaveSettings
        <EnumMember(Value:="AGENT_SAVEWEIGHDEVICE")> AgentSaveWeighDevice
        <EnumMember(Value:="AGENT_DELETEPRINTDEVICE")> AgentDeletePrintDevice
        <EnumMember(Value:="AGENT_DELETEPRINTTEMPLATE")> AgentDeletePrintTemplate
        <EnumMember(Value:="AGENT_DELETEWEIGHDEVICE")> AgentDeleteWeighDevice
        <EnumMember(Value:="WEIGH_MEASUREMENT")> WeighMeasurement
        <EnumMember(Value:="PRINT_JOB")> PrintJob
        <EnumMember(Value:="FILE_INFO")> FileInfo
        <EnumMember(Value:="FILE_LIST")> FileList
        <EnumMember(Value:="FILE_TOSERVER")> FileToServer
        <EnumMember(Value:="FILE_TOCLIENT")> FileToClient
        <EnumMember(Value:="DATABASE_EXECUTE")> DatabaseExecute
    End Enum

    ''' <summary>
    ''' Supplies the values of pActionType. The three names parallel the three concrete request
    ''' action classes, but no code in this document links a class to its name.
    ''' </summary>
    <DataContract(Name:="EActionType", Namespace:=NS & "NActions.NDatabaseExecute.NEnums")>
    Public Enum EActionType
        <EnumMember()> STORED_PROCEDURE
        <EnumMember()> TABLE_TO_SERVER
        <EnumMember()> TABLE_TO_CLIENT
    End Enum

    <DataContract(Name:="EStoredProcedureArgumentDirection", Namespace:=NS & "NActions.NDatabaseExecute.NEnums")>
    Public Enum EStoredProcedureArgumentDirection
        ''' <summary>
        ''' The brackets only escape the VB keyword In; the wire name is still IN.
        ''' </summary>
        <EnumMember()> [IN]
        <EnumMember()> OUT
        <EnumMember()> IN_OUT
        <EnumMember()> RESULT
    End Enum

    ''' <summary>
    ''' Only equality and inequality exist, so a where condition cannot express ranges or patterns.
    ''' </summary>
    <DataContract(Name:="EWhereConditionCompareType", Namespace:=NS & "NActions.NDatabaseExecute.NEnums")>
    Public Enum EWhereConditionCompareType
        <EnumMember()> IS_EQUAL
        <EnumMember()> NOT_EQUAL
    End Enum
#End Region

#Region "Base request and response"
    ''' <summary>
    ''' Base of every request. DataContractSerializer writes base members first, under this class's
    ''' own namespace, and then the derived class's members under the derived namespace. No
    ''' DataMember in this document sets Name or Order, so each property or field name is its wire
    ''' name, and within one class members go out in alphabetical order.
    ''' </summary>
    <DataContract(Name:="Request", Namespace:=NS & "NGeneral.NModels")>
    Public Class Request
        ''' <summary>
        ''' Every request carries these three members, including IsAvailable and SessionOpen. The
        ''' classes below only add members to them.
        ''' </summary>
        <DataMember()> Public Property pCredentialsUsername As String
        <DataMember()> Public Property pCredentialsPassword As String
        <DataMember()> Public Property pSessionGUID As String
    End Class

    ''' <summary>
    ''' Base of every response. Operations whose response class adds nothing report their whole
    ''' outcome through these three members.
    ''' </summary>
    <DataContract(Name:="Response", Namespace:=NS & "NGeneral.NModels")>
    Public Class Response
        <DataMember()> Public Property pState As EResponseState
        <DataMember()> Public Property pCode As Integer
        <DataMember()> Public Property pMessage As String
    End Class
#End Region

#Region "Session"
    ''' <summary>
    ''' Sends the client's guid, dealer, license, product and version on top of the base members.
    ''' The response has its own pClientGUID alongside the new pSessionGUID.
    ''' </summary>
    <DataContract(Name:="SessionOpen_Request", Namespace:=NS & "NActions.NSessionOpen.NModels")>
    Public Class SessionOpen_Request
        Inherits Request
        <DataMember()> Public Property pClientGUID As String
        <DataMember()> Public Property pClientDealer As String
        <DataMember()> Public Property pClientLicense As String
        <DataMember()> Public Property pClientProduct As String
        <DataMember()> Public Property pClientVersion As String
    End Class

    <DataContract(Name:="SessionOpen_Response", Namespace:=NS & "NActions.NSessionOpen.NModels")>
    Public Class SessionOpen_Response
        Inherits Response
        <DataMember()> Public Property pClientGUID As String
        <DataMember()> Public Property pSessionGUID As String
    End Class

    ''' <summary>
    ''' SessionClose adds no members, so the inherited pSessionGUID is the only member that can name
    ''' the session.
    ''' </summary>
    <DataContract(Name:="SessionClose_Request", Namespace:=NS & "NActions.NSessionClose.NModels")>
    Public Class SessionClose_Request
        Inherits Request
    End Class

    <DataContract(Name:="SessionClose_Response", Namespace:=NS & "NActions.NSessionClose.NModels")>
    Public Class SessionClose_Response
        Inherits Response
    End Class

    <DataContract(Name:="IsAvailable_Request", Namespace:=NS & "NActions.NIsAvailable.NModels")>
    Public Class IsAvailable_Request
        Inherits Request
    End Class

    <DataContract(Name:="IsAvailable_Response", Namespace:=NS & "NActions.NIsAvailable.NModels")>
    Public Class IsAvailable_Response
        Inherits Response
    End Class
#End Region

#Region "Agent"
    <DataContract(Name:="AgentGetAbout_Request", Namespace:=NS & "NActions.NAgentGetAbout.NModels")>
    Public Class AgentGetAbout_Request
        Inherits Request
    End Class

    <DataContract(Name:="AgentGetAbout_Response", Namespace:=NS & "NActions.NAgentGetAbout.NModels")>
    Public Class AgentGetAbout_Response
        Inherits Response
        ''' <summary>
        ''' The version comes back as free text, not as a parsed version type.
        ''' </summary>
        <DataMember()> Public Property pVersion As String
    End Class

    <DataContract(Name:="AgentGetClients_Request", Namespace:=NS & "NActions.NAgentGetClients.NModels")>
    Public Class AgentGetClients_Request
        Inherits Request
    End Class

    <DataContract(Name:="AgentGetClients_Response", Namespace:=NS & "NActions.NAgentGetClients.NModels")>
    Public Class AgentGetClients_Response
        Inherits Response
        ''' <summary>
        ''' An array member arrives as Nothing when the server sends nil, so check it before
        ''' looping.
        ''' </summary>
        <DataMember()> Public Property pClients As AgentGetClients_Response_Client()
    End Class

    ''' <summary>
    ''' This item's namespace ends in ".NResponse", as the AgentGetRequests item does. The database,
    ''' device and template items use ".NResponseItems". Each suffix has to match its server type
    ''' letter for letter.
    ''' </summary>
    <DataContract(Name:="AgentGetClients_Response_Client", Namespace:=NS & "NActions.NAgentGetClients.NModels.NResponse")>
    Public Class AgentGetClients_Response_Client
        <DataMember()> Public Property pGuid As String
        <DataMember()> Public Property pProduct As String
        <DataMember()> Public Property pVersion As String
        <DataMember()> Public Property pDealer As String
        <DataMember()> Public Property pLicense As String
        ''' <summary>
        ''' A non-nullable Date, so a missing value cannot come through as Nothing.
        ''' </summary>
        <DataMember()> Public Property pLastRequest As Date
    End Class

    <DataContract(Name:="AgentGetDatabases_Request", Namespace:=NS & "NActions.NAgentGetDatabases.NModels")>
    Public Class AgentGetDatabases_Request
        Inherits Request
    End Class

    <DataContract(Name:="AgentGetDatabases_Response", Namespace:=NS & "NActions.NAgentGetDatabases.NModels")>
    Public Class AgentGetDatabases_Response
        Inherits Response
        <DataMember()> Public Property pDatabases As AgentGetDatabases_Response_Database()
    End Class

    <DataContract(Name:="AgentGetDatabases_Response_Database", Namespace:=NS & "NActions.NAgentGetDatabases.NModels.NResponseItems")>
    Public Class AgentGetDatabases_Response_Database
        <DataMember()> Public Property pName As String
    End Class

    <DataContract(Name:="AgentGetPrintDevices_Request", Namespace:=NS & "NActions.NAgentGetPrintDevices.NModels")>
    Public Class AgentGetPrintDevices_Request
        Inherits Request
    End Class

    <DataContract(Name:="AgentGetPrintDevices_Response", Namespace:=NS & "NActions.NAgentGetPrintDevices.NModels")>
    Public Class AgentGetPrintDevices_Response
        Inherits Response
        ''' <summary>
        ''' Like the other list members, this can be Nothing rather than an empty array.
        ''' </summary>
        <DataMember()> Public Property pPrintDevices As AgentGetPrintDevices_Response_PrintDevice()
    End Class

    <DataContract(Name:="AgentGetPrintDevices_Response_PrintDevice", Namespace:=NS & "NActions.NAgentGetPrintDevices.NModels.NResponseItems")>
    Public Class AgentGetPrintDevices_Response_PrintDevice
        <DataMember()> Public Property pGuid As String
        <DataMember()> Public Property pDescription As String
        <DataMember()> Public Property pAddress As String
        <DataMember()> Public Property pPort As Integer
        ''' <summary>
        ''' Both the list item and the save request use EPrintDevice here, so the two exchange the
        ''' same device kinds.
        ''' </summary>
        <DataMember()> Public Property pBrightCode As EPrintDevice
    End Class

    <DataContract(Name:="AgentGetPrintTemplates_Request", Namespace:=NS & "NActions.NAgentGetPrintTemplates.NModels")>
    Public Class AgentGetPrintTemplates_Request
        Inherits Request
    End Class

    <DataContract(Name:="AgentGetPrintTemplates_Response", Namespace:=NS & "NActions.NAgentGetPrintTemplates.NModels")>
    Public Class AgentGetPrintTemplates_Response
        Inherits Response
        <DataMember()> Public Property pPrintTemplates As AgentGetPrintTemplates_Response_PrintTemplate()
    End Class

    <DataContract(Name:="AgentGetPrintTemplates_Response_PrintTemplate", Namespace:=NS & "NActions.NAgentGetPrintTemplates.NModels.NResponseItems")>
    Public Class AgentGetPrintTemplates_Response_PrintTemplate
        <DataMember()> Public Property pGuid As String
        <DataMember()> Public Property pDescription As String
        ''' <summary>
        ''' Template content travels as raw bytes, base64 on the wire, under the same binding limits
        ''' as file transfers.
        ''' </summary>
        <DataMember()> Public Property pTemplate As Byte()
    End Class

    <DataContract(Name:="AgentGetRequests_Request", Namespace:=NS & "NActions.NAgentGetRequests.NModels")>
    Public Class AgentGetRequests_Request
        Inherits Request
        ''' <summary>
        ''' Being nullable, Nothing goes out as nil instead of 0. The response items carry an
        ''' Integer pSerialno of the same kind.
        ''' </summary>
        <DataMember()> Public Property pFromSerialno As Integer?
    End Class

    <DataContract(Name:="AgentGetRequests_Response", Namespace:=NS & "NActions.NAgentGetRequests.NModels")>
    Public Class AgentGetRequests_Response
        Inherits Response
        <DataMember()> Public Property pRequests As AgentGetRequests_Response_Request()
    End Class

    <DataContract(Name:="AgentGetRequests_Response_Request", Namespace:=NS & "NActions.NAgentGetRequests.NModels.NResponse")>
    Public Class AgentGetRequests_Response_Request
        <DataMember()> Public Property pGUID As String
        ''' <summary>
        ''' Read through ERequestAction's Value strings, so one entry whose action name is missing
        ''' from that enum makes the whole response fail to deserialize.
        ''' </summary>
        <DataMember()> Public Property pAction As ERequestAction
        <DataMember()> Public Property pDateTime As Date
        <DataMember()> Public Property pComment As String
        <DataMember()> Public Property pSerialno As Integer
    End Class

    <DataContract(Name:="AgentGetSettings_Request", Namespace:=NS & "NActions.NAgentGetSettings.NModels")>
    Public Class AgentGetSettings_Request
        Inherits Request
    End Class

    <DataContract(Name:="AgentGetSettings_Response", Namespace:=NS & "NActions.NAgentGetSettings.NModels")>
    Public Class AgentGetSettings_Response
        Inherits Response
        <DataMember()> Public Property pHostingPort As String
        ''' <summary>
        ''' pHostingSSL is a String here, while the save request's pHostingSsl is a Boolean whose
        ''' name differs in case. Both names are wire names, so a value read here has to be
        ''' converted, not copied, before it goes into a save.
        ''' </summary>
        <DataMember()> Public Property pHostingSSL As String
        <DataMember()> Public Property pDirectoryToServer As String
        <DataMember()> Public Property pDirectoryToClient As String
        <DataMember()> Public Property pLogEnabled As Boolean
    End Class

    <DataContract(Name:="AgentGetWeighDevices_Request", Namespace:=NS & "NActions.NAgentGetWeighDevices.NModels")>
    Public Class AgentGetWeighDevices_Request
        Inherits Request
    End Class

    <DataContract(Name:="AgentGetWeighDevices_Response", Namespace:=NS & "NActions.NAgentGetWeighDevices.NModels")>
    Public Class AgentGetWeighDevices_Response
        Inherits Response
        <DataMember()> Public Property pWeighDevices As AgentGetWeighDevices_Response_WeighDevice()
    End Class

    <DataContract(Name:="AgentGetWeighDevices_Response_WeighDevice", Namespace:=NS & "NActions.NAgentGetWeighDevices.NModels.NResponseItems")>
    Public Class AgentGetWeighDevices_Response_WeighDevice
        <DataMember()> Public Property pGuid As String
        <DataMember()> Public Property pDescription As String
        <DataMember()> Public Property pAddress As String
        <DataMember()> Public Property pPort As Integer
        ''' <summary>
        ''' The weigh item has the same shape as the print item, with EWeighDevice in place of
        ''' EPrintDevice.
        ''' </summary>
        <DataMember()> Public Property pBrightCode As EWeighDevice
    End Class

    <DataContract(Name:="AgentSavePrintDevice_Request", Namespace:=NS & "NActions.NAgentSavePrintDevice.NModels")>
    Public Class AgentSavePrintDevice_Request
        Inherits Request
        ''' <summary>
        ''' These five members match the AgentGetPrintDevices list item in name and type, so a list
        ''' item can be copied into this request member by member.
        ''' </summary>
        <DataMember()> Public Property pGuid As String
        <DataMember()> Public Property pDescription As String
        <DataMember()> Public Property pAddress As String
        <DataMember()> Public Property pPort As Integer
        <DataMember()> Public Property pBrightCode As EPrintDevice
    End Class

    <DataContract(Name:="AgentSavePrintDevice_Response", Namespace:=NS & "NActions.NAgentSavePrintDevice.NModels")>
    Public Class AgentSavePrintDevice_Response
        Inherits Response
    End Class

    <DataContract(Name:="AgentSavePrintTemplate_Request", Namespace:=NS & "NActions.NAgentSavePrintTemplate.NModels")>
    Public Class AgentSavePrintTemplate_Request
        Inherits Request
        ''' <summary>
        ''' Same members as the template list item, with the template as raw bytes.
        ''' </summary>
        <DataMember()> Public Property pGuid As String
        <DataMember()> Public Property pDescription As String
        <DataMember()> Public Property pTemplate As Byte()
    End Class

    <DataContract(Name:="AgentSavePrintTemplate_Response", Namespace:=NS & "NActions.NAgentSavePrintTemplate.NModels")>
    Public Class AgentSavePrintTemplate_Response
        Inherits Response
    End Class

    <DataContract(Name:="AgentSaveSettings_Request", Namespace:=NS & "NActions.NAgentSaveSettings.NModels")>
    Public Class AgentSaveSettings_Request
        Inherits Request
        ''' <summary>
        ''' pHostingPort stays a String, as in the get response; only the SSL flag changes type
        ''' between the two.
        ''' </summary>
        <DataMember()> Public Property pHostingPort As String
        <DataMember()> Public Property pHostingSsl As Boolean
        <DataMember()> Public Property pDirectoryToServer As String
        <DataMember()> Public Property pDirectoryToClient As String
        <DataMember()> Public Property pLogEnabled As Boolean
    End Class

    <DataContract(Name:="AgentSaveSettings_Response", Namespace:=NS & "NActions.NAgentSaveSettings.NModels")>
    Public Class AgentSaveSettings_Response
        Inherits Response
    End Class

    <DataContract(Name:="AgentSaveWeighDevice_Request", Namespace:=NS & "NActions.NAgentSaveWeighDevice.NModels")>
    Public Class AgentSaveWeighDevice_Request
        Inherits Request
        ''' <summary>
        ''' Matches the weigh device list item member for member.
        ''' </summary>
        <DataMember()> Public Property pGuid As String
        <DataMember()> Public Property pDescription As String
        <DataMember()> Public Property pAddress As String
        <DataMember()> Public Property pPort As Integer
        <DataMember()> Public Property pBrightCode As EWeighDevice
    End Class

    <DataContract(Name:="AgentSaveWeighDevice_Response", Namespace:=NS & "NActions.NAgentSaveWeighDevice.NModels")>
    Public Class AgentSaveWeighDevice_Response
        Inherits Response
    End Class

    <DataContract(Name:="AgentDeletePrintDevice_Request", Namespace:=NS & "NActions.NAgentDeletePrintDevice.NModels")>
    Public Class AgentDeletePrintDevice_Request
        Inherits Request
        ''' <summary>
        ''' The delete requests carry only a guid, under a member name that includes the kind of
        ''' item.
        ''' </summary>
        <DataMember()> Public Property pPrintDeviceGuid As String
    End Class

    <DataContract(Name:="AgentDeletePrintDevice_Response", Namespace:=NS & "NActions.NAgentDeletePrintDevice.NModels")>
    Public Class AgentDeletePrintDevice_Response
        Inherits Response
    End Class

    <DataContract(Name:="AgentDeletePrintTemplate_Request", Namespace:=NS & "NActions.NAgentDeletePrintTemplate.NModels")>
    Public Class AgentDeletePrintTemplate_Request
        Inherits Request
        <DataMember()> Public Property pPrintTemplateGuid As String
    End Class

    <DataContract(Name:="AgentDeletePrintTemplate_Response", Namespace:=NS & "NActions.NAgentDeletePrintTemplate.NModels")>
    Public Class AgentDeletePrintTemplate_Response
        Inherits Response
    End Class

    <DataContract(Name:="AgentDeleteWeighDevice_Request", Namespace:=NS & "NActions.NAgentDeleteWeighDevice.NModels")>
    Public Class AgentDeleteWeighDevice_Request
        Inherits Request
        <DataMember()> Public Property pWeighDeviceGuid As String
    End Class

    <DataContract(Name:="AgentDeleteWeighDevice_Response", Namespace:=NS & "NActions.NAgentDeleteWeighDevice.NModels")>
    Public Class AgentDeleteWeighDevice_Response
        Inherits Response
    End Class
#End Region

#Region "Weighing and printing"
    <DataContract(Name:="WeighMeasurement_Request", Namespace:=NS & "NActions.NWeighMeasurement.NModels")>
    Public Class WeighMeasurement_Request
        Inherits Request
        ''' <summary>
        ''' The device guid is the only member this request adds.
        ''' </summary>
        <DataMember()> Public Property pWeighDeviceGuid As String
    End Class

    <DataContract(Name:="WeighMeasurement_Response", Namespace:=NS & "NActions.NWeighMeasurement.NModels")>
    Public Class WeighMeasurement_Response
        Inherits Response
        ''' <summary>
        ''' Every member is nullable, so a reply can leave any value as Nothing. Reading .Value
        ''' without checking HasValue first throws InvalidOperationException.
        ''' </summary>
        <DataMember()> Public Property pDateTime As Date?
        <DataMember()> Public Property pWeightGross As Decimal?
        <DataMember()> Public Property pWeightTare As Decimal?
        <DataMember()> Public Property pWeightNet As Decimal?
        <DataMember()> Public Property pStable As Boolean?
    End Class

    <DataContract(Name:="PrintJob_Request", Namespace:=NS & "NActions.NPrintJob.NModels")>
    Public Class PrintJob_Request
        Inherits Request
        <DataMember()> Public Property pPrintDeviceGuid As String
        <DataMember()> Public Property pPrintTemplateGuid As String
        ''' <summary>
        ''' Each argument pairs a key with a string value and marks it TEXT or BARCODE. The value is
        ''' a string in both cases.
        ''' </summary>
        <DataMember()> Public Property pPrintJobArguments As PrintJob_Request_PrintJobArgument()
    End Class

    <DataContract(Name:="PrintJob_Request_PrintJobArgument", Namespace:=NS & "NActions.NPrintJob.NModels.NRequestItems")>
    Public Class PrintJob_Request_PrintJobArgument
        <DataMember()> Public Property pKey As String
        <DataMember()> Public Property pValue As String
        <DataMember()> Public Property pType As EPrintJobArgument
    End Class

    <DataContract(Name:="PrintJob_Response", Namespace:=NS & "NActions.NPrintJob.NModels")>
    Public Class PrintJob_Response
        Inherits Response
    End Class
#End Region

#Region "Files"
    <DataContract(Name:="FileInfo_Request", Namespace:=NS & "NActions.NFileInfo.NModels")>
    Public Class FileInfo_Request
        Inherits Request
        ''' <summary>
        ''' With UNKNOWN as the default, leaving this unset sends neither real direction.
        ''' </summary>
        <DataMember()> Public Property pFileDirection As EFileDirection
        <DataMember()> Public Property pFileName As String
    End Class

    <DataContract(Name:="FileInfo_Response", Namespace:=NS & "NActions.NFileInfo.NModels")>
    Public Class FileInfo_Response
        Inherits Response
        <DataMember()> Public Property pFileExists As Boolean
        <DataMember()> Public Property pFileName As String
        ''' <summary>
        ''' As an Integer, this can carry at most 2,147,483,647. That is above the roughly
        ''' 450,000,000-byte file a single transfer can hold under the binding limits.
        ''' </summary>
        <DataMember()> Public Property pFileLength As Integer
    End Class

    <DataContract(Name:="FileList_Request", Namespace:=NS & "NActions.NFileList.NModels")>
    Public Class FileList_Request
        Inherits Request
        ''' <summary>
        ''' FileList takes only a direction, no name pattern, and gets back a plain array of names.
        ''' </summary>
        <DataMember()> Public Property pFileDirection As EFileDirection
    End Class

    <DataContract(Name:="FileList_Response", Namespace:=NS & "NActions.NFileList.NModels")>
    Public Class FileList_Response
        Inherits Response
        <DataMember()> Public Property pFileNames As String()
    End Class

    <DataContract(Name:="FileToServer_Request", Namespace:=NS & "NActions.NFileToServer.NModels")>
    Public Class FileToServer_Request
        Inherits Request
        ''' <summary>
        ''' FileToServer has no direction member, unlike FileInfo and FileList.
        ''' </summary>
        <DataMember()> Public Property pFileName As String
        <DataMember()> Public Property pFileContent As Byte()
    End Class

    <DataContract(Name:="FileToServer_Response", Namespace:=NS & "NActions.NFileToServer.NModels")>
    Public Class FileToServer_Response
        Inherits Response
    End Class

    <DataContract(Name:="FileToClient_Request", Namespace:=NS & "NActions.NFileToClient.NModels")>
    Public Class FileToClient_Request
        Inherits Request
        ''' <summary>
        ''' Only the name goes out; the response returns a name together with the content.
        ''' </summary>
        <DataMember()> Public Property pFileName As String
    End Class

    <DataContract(Name:="FileToClient_Response", Namespace:=NS & "NActions.NFileToClient.NModels")>
    Public Class FileToClient_Response
        Inherits Response
        <DataMember()> Public Property pFileName As String
        <DataMember()> Public Property pFileContent As Byte()
    End Class
#End Region

#Region "Database execute"
    ''' <summary>
    ''' KnownType on the request makes the three concrete action classes known to the serializer for
    ''' the whole message, so pActions can hold them although its element type is abstract. Sending
    ''' an action of any class not listed throws a SerializationException. A new action class needs
    ''' its own KnownType here and a matching type on the server.
    ''' </summary>
    <DataContract(Name:="DatabaseExecute_Request", Namespace:=NS & "NActions.NDatabaseExecute.NModels")>
    <KnownType(GetType(DatabaseExecute_Request_ActionStoredProcedure))>
    <KnownType(GetType(DatabaseExecute_Request_ActionTableToServer))>
    <KnownType(GetType(DatabaseExecute_Request_ActionTableToClient))>
    Public Class DatabaseExecute_Request
        Inherits Request
        ''' <summary>
        ''' The ODBC data source name, user and password are separate members from the base
        ''' request's pCredentialsUsername and pCredentialsPassword.
        ''' </summary>
        <DataMember()> Public Property pOdbcName As String
        <DataMember()> Public Property pUserName As String
        <DataMember()> Public Property pUserPassword As String
        ''' <summary>
        ''' Actions are written in array order; the array can mix all three action classes.
        ''' </summary>
        <DataMember()> Public Property pActions As DatabaseExecute_Request_BaseAction()
    End Class

    <DataContract(Name:="DatabaseExecute_Request_BaseAction", Namespace:=NS & "NActions.NDatabaseExecute.NModels.NRequest")>
    Public MustInherit Class DatabaseExecute_Request_BaseAction
        ''' <summary>
        ''' Has the same Guid type as the response actions' pActionId, so a result can be paired
        ''' with its request action by comparing ids. Duplicate ids within one request would make
        ''' that pairing ambiguous.
        ''' </summary>
        <DataMember()> Public Property pActionId As Guid
        ''' <summary>
        ''' Sent alongside the runtime class the serializer records. Nothing in these classes sets
        ''' it from the class, so each caller sets the name that matches the action's class.
        ''' </summary>
        <DataMember()> Public Property pActionType As EActionType
    End Class

    <DataContract(Name:="DatabaseExecute_Request_ActionStoredProcedure", Namespace:=NS & "NActions.NDatabaseExecute.NModels.NRequest")>
    Public Class DatabaseExecute_Request_ActionStoredProcedure
        Inherits DatabaseExecute_Request_BaseAction
        <DataMember()> Public Property pStoredProcedureName As String
        <DataMember()> Public Property pArguments As DatabaseExecute_Request_ActionStoredProcedureArgument()
    End Class

    <DataContract(Name:="DatabaseExecute_Request_ActionStoredProcedureArgument", Namespace:=NS & "NActions.NDatabaseExecute.NModels.NRequest")>
    Public Class DatabaseExecute_Request_ActionStoredProcedureArgument
        <DataMember()> Public Property pName As String
        <DataMember()> Public Property pDirection As EStoredProcedureArgumentDirection
        ''' <summary>
        ''' OdbcType is the System.Data.Odbc enum, serialized by member name. pSize sits next to it
        ''' for types that need a length.
        ''' </summary>
        <DataMember()> Public Property pType As Data.Odbc.OdbcType
        <DataMember()> Public Property pSize As Integer
        ''' <summary>
        ''' As an Object member, the serializer records the runtime type with the value. That works
        ''' for primitives such as Integer, String, Decimal, Date and Byte(). A value of another
        ''' type has to be declared as a known type, or serialization fails. Nothing goes out as
        ''' nil.
        ''' </summary>
        <DataMember()> Public Property pValue As Object
    End Class

    <DataContract(Name:="DatabaseExecute_Request_ActionTableToServer", Namespace:=NS & "NActions.NDatabaseExecute.NModels.NRequest")>
    Public Class DatabaseExecute_Request_ActionTableToServer
        Inherits DatabaseExecute_Request_BaseAction
        <DataMember()> Public Property pTableName As String
        <DataMember()> Public Property pColumns As TableColumn()
        <DataMember()> Public Property pUniqueColumns As TableColumn()
        <DataMember()> Public Property pRows As TableRow()
        <DataMember()> Public Property pDeleteBeforeAddYN As Boolean
        ''' <summary>
        ''' Both flags default to False when left unset.
        ''' </summary>
        <DataMember()> Public Property pDeleteRowsYN As Boolean
    End Class

    <DataContract(Name:="DatabaseExecute_Request_ActionTableToClient", Namespace:=NS & "NActions.NDatabaseExecute.NModels.NRequest")>
    Public Class DatabaseExecute_Request_ActionTableToClient
        Inherits DatabaseExecute_Request_BaseAction
        <DataMember()> Public Property pTableName As String
        <DataMember()> Public Property pColumns As TableColumn()
        <DataMember()> Public Property pWhereConditions As DatabaseExecute_Request_WhereCondition()
        ''' <summary>
        ''' Nothing goes out as nil, which is distinct from 0.
        ''' </summary>
        <DataMember()> Public Property pMaxNumberOfRecords As Integer?
    End Class

    <DataContract(Name:="DatabaseExecute_Request_WhereCondition", Namespace:=NS & "NActions.NDatabaseExecute.NModels.NRequest")>
    Public Class DatabaseExecute_Request_WhereCondition
        ''' <summary>
        ''' Each condition names one column with its type and size, and compares it to pValue with
        ''' equal or not equal. No member here says how several conditions combine.
        ''' </summary>
        <DataMember()> Public Property pColumn As TableColumn
        <DataMember()> Public Property pCompareType As EWhereConditionCompareType
        <DataMember()> Public Property pValue As Object
    End Class

    <DataContract(Name:="TableColumn", Namespace:=NS & "NActions.NDatabaseExecute.NModels.NRequest")>
    Public Class TableColumn
        <DataMember()> Public Property pName As String
        <DataMember()> Public Property pType As Data.Odbc.OdbcType
        <DataMember()> Public Property pSize As Integer
    End Class

    ''' <summary>
    ''' TableRow and TableCell live under ".NModels", not ".NModels.NRequest" as TableColumn does.
    ''' They are shared by the table-to-server request and the table-to-client response.
    ''' </summary>
    <DataContract(Name:="TableRow", Namespace:=NS & "NActions.NDatabaseExecute.NModels")>
    Public Class TableRow
        <DataMember()> Public Property pTableCells As TableCell()
    End Class

    <DataContract(Name:="TableCell", Namespace:=NS & "NActions.NDatabaseExecute.NModels")>
    Public Structure TableCell
        <DataMember()> Public Name As String
        <DataMember()> Public Value As Object
    End Structure

    ''' <summary>
    ''' The response uses the same KnownType mechanism, so it can hold any of the three concrete
    ''' results. A result class the server sends that is not listed here makes deserialization fail.
    ''' </summary>
    <DataContract(Name:="DatabaseExecute_Response", Namespace:=NS & "NActions.NDatabaseExecute.NModels")>
    <KnownType(GetType(DatabaseExecute_Response_ActionStoredProcedure))>
    <KnownType(GetType(DatabaseExecute_Response_ActionTableToServer))>
    <KnownType(GetType(DatabaseExecute_Response_ActionTableToClient))>
    Public Class DatabaseExecute_Response
        Inherits Response
        <DataMember()> Public Property pActions As DatabaseExecute_Response_BaseAction()
    End Class

    <DataContract(Name:="DatabaseExecute_Response_BaseAction", Namespace:=NS & "NActions.NDatabaseExecute.NModels.NResponse")>
    Public MustInherit Class DatabaseExecute_Response_BaseAction
        ''' <summary>
        ''' The response base carries only the id, not an action type. The kind of result is told by
        ''' its class, for example with TypeOf against DatabaseExecute_Response_ActionTableToClient.
        ''' </summary>
        <DataMember()> Public Property pActionId As Guid
    End Class

    <DataContract(Name:="DatabaseExecute_Response_ActionStoredProcedure", Namespace:=NS & "NActions.NDatabaseExecute.NModels.NResponse")>
    Public Class DatabaseExecute_Response_ActionStoredProcedure
        Inherits DatabaseExecute_Response_BaseAction
        ''' <summary>
        ''' Comes back as name and value pairs. Because pValue is an Object, each value arrives with
        ''' its runtime type.
        ''' </summary>
        <DataMember()> Public Property pArguments As DatabaseExecute_Response_ActionStoredProcedureArgument()
    End Class

    <DataContract(Name:="DatabaseExecute_Response_ActionStoredProcedureArgument", Namespace:=NS & "NActions.NDatabaseExecute.NModels.NResponse")>
    Public Class DatabaseExecute_Response_ActionStoredProcedureArgument
        <DataMember()> Public Property pName As String
        <DataMember()> Public Property pValue As Object
    End Class

    <DataContract(Name:="DatabaseExecute_Response_ActionTableToServer", Namespace:=NS & "NActions.NDatabaseExecute.NModels.NResponse")>
    Public Class DatabaseExecute_Response_ActionTableToServer
        Inherits DatabaseExecute_Response_BaseAction
        ''' <summary>
        ''' Added and changed are reported as two separate Integer counts.
        ''' </summary>
        <DataMember()> Public Property pNumberOfRecordsAdded As Integer
        <DataMember()> Public Property pNumberOfRecordsChanged As Integer
    End Class

    <DataContract(Name:="DatabaseExecute_Response_ActionTableToClient", Namespace:=NS & "NActions.NDatabaseExecute.NModels.NResponse")>
    Public Class DatabaseExecute_Response_ActionTableToClient
        Inherits DatabaseExecute_Response_BaseAction
        <DataMember()> Public Property pNumberOfRecords As Integer
        <DataMember()> Public Property pTotalNumberOfRecords As Integer
        ''' <summary>
        ''' Rows reuse TableRow, so each cell is a Name with an Object Value whose type comes from
        ''' the message.
        ''' </summary>
        <DataMember()> Public Property pRows As TableRow()
    End Class
#End Region

End Namespace
