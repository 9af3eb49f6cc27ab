Namespace NActions.NDatabaseExecute.NEnums
    ''' <summary>
    ''' DataContract plus EnumMember on each value lets these enums cross the service boundary by
    ''' member name. A value without EnumMember would fail to serialize.
    ''' </summary>
    <Runtime.Serialization.DataContract>
    Public Enum EActionType
        <Runtime.Serialization.EnumMember> STORED_PROCEDURE
        <Runtime.Serialization.EnumMember> TABLE_TO_SERVER
        <Runtime.Serialization.EnumMember> TABLE_TO_CLIENT
    End Enum

    <Runtime.Serialization.DataContract>
    Public Enum EStoredProcedureArgumentDirection
        ''' <summary>
        ''' IN is bracketed because In is a VB keyword; the serialized member name stays IN.
        ''' </summary>
        <Runtime.Serialization.EnumMember> [IN]
        <Runtime.Serialization.EnumMember> OUT
        <Runtime.Serialization.EnumMember> IN_OUT
        <Runtime.Serialization.EnumMember> RESULT
    End Enum

    <Runtime.Serialization.DataContract>
    Public Enum EWhereConditionCompareType
        <Runtime.Serialization.EnumMember> IS_EQUAL
        <Runtime.Serialization.EnumMember> NOT_EQUAL
    End Enum
End Namespace
