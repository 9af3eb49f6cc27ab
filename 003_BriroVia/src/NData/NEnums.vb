Imports System.Runtime.Serialization

Namespace NData.NEnums
    ''' <summary>
    ''' The action of a request, one per operation of the Index service.
    ''' </summary>
    <DataContract>
    Public Enum ERequestAction
        <EnumMember> SESSION_OPEN
        <EnumMember> SESSION_CLOSE
        <EnumMember> IS_AVAILABLE
        <EnumMember> AGENT_GETABOUT
        <EnumMember> AGENT_GETCLIENTS
        <EnumMember> AGENT_GETDATABASES
        <EnumMember> AGENT_GETPRINTDEVICES
        <EnumMember> AGENT_GETPRINTTEMPLATES
        <EnumMember> AGENT_GETREQUESTS
        <EnumMember> AGENT_GETSETTINGS
        <EnumMember> AGENT_GETWEIGHDEVICES
        <EnumMember> AGENT_SAVEPRINTDEVICE
        <EnumMember> AGENT_SAVEPRINTTEMPLATE
        <EnumMember> AGENT_SAVESETTINGS
        <EnumMember> AGENT_SAVEWEIGHDEVICE
        <EnumMember> AGENT_DELETEPRINTDEVICE
        <EnumMember> AGENT_DELETEPRINTTEMPLATE
        <EnumMember> AGENT_DELETEWEIGHDEVICE
        <EnumMember> WEIGH_MEASUREMENT
        <EnumMember> PRINT_JOB
        <EnumMember> FILE_INFO
        <EnumMember> FILE_LIST
        <EnumMember> FILE_TOSERVER
        <EnumMember> FILE_TOCLIENT
        <EnumMember> DATABASE_EXECUTE
    End Enum

    <DataContract>
    Public Enum EWeighDevice
        <EnumMember> UNKNOWN
        <EnumMember> NAWI
        <EnumMember> RANDOM
    End Enum

    <DataContract>
    Public Enum EPrintDevice
        <EnumMember> UNKNOWN
        <EnumMember> ZEBRA
        <EnumMember> FILE
    End Enum

    ''' <summary>
    ''' TEXT values are escaped character by character for the printer, BARCODE values go in as they are.
    ''' </summary>
    <DataContract>
    Public Enum EPrintJobArgument
        <EnumMember> TEXT
        <EnumMember> BARCODE
    End Enum
End Namespace
