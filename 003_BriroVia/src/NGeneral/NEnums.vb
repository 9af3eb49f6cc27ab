Imports System.Runtime.Serialization

Namespace NGeneral.NEnums
    <DataContract>
    Public Enum EResponseState
        <EnumMember> OK
        <EnumMember> FAILED
    End Enum

    ''' <summary>
    ''' Picks one of the two configured file folders. UNKNOWN is what a request that names no
    ''' direction carries.
    ''' </summary>
    <DataContract>
    Public Enum EFileDirection
        <EnumMember> UNKNOWN
        <EnumMember> TOSERVER
        <EnumMember> TOCLIENT
    End Enum
End Namespace
