' Describes a database execute call: an ODBC name, user name and password, plus an array of
' actions. Each action is a stored procedure call, a table upload to the server or a table read
' back to the client. Every action derives from BaseAction, so the array is polymorphic, and the
' serializer learns the concrete classes from the KnownType attributes. Table actions describe
' their columns with TableColumn and carry data as TableRow values.
Imports System.Data.Odbc
Imports System.Runtime.Serialization
Imports BriroVia.NActions.NDatabaseExecute.NModels.NRequest
Imports BriroVia.NGeneral.NModels

Namespace NActions.NDatabaseExecute.NModels
    ''' <summary>
    ''' pActions is declared as the abstract BaseAction, so each concrete action class must be
    ''' listed here for DataContractSerializer to read it. Through the NRequest import, these are
    ''' the request-side classes, not the response classes of the same name.
    ''' </summary>
    <DataContract(Name:="DatabaseExecute_Request")>
    <KnownType(GetType(ActionStoredProcedure))>
    <KnownType(GetType(ActionTableToServer))>
    <KnownType(GetType(ActionTableToClient))>
    Public Class Request
        Inherits BriroVia.NGeneral.NModels.Request
        Public Sub New()

        End Sub

#Region "01. Properties"
        <DataMember()>
        Public Property pOdbcName As String

        <DataMember()>
        Public Property pUserName As String

        <DataMember()>
        Public Property pUserPassword As String

        <DataMember()>
        Public Property pActions As BaseAction()
#End Region
    End Class
End Namespace

Namespace NActions.NDatabaseExecute.NModels.NRequest
    ''' <summary>
    ''' MustInherit, so every request action is one of the subclasses. Contract names carry Request
    ''' so they stay distinct from the response classes of the same name.
    ''' </summary>
    <DataContract(Name:="DatabaseExecute_Request_BaseAction")>
    Public MustInherit Class BaseAction
        Protected Sub New()

        End Sub


#Region "01. Properties"
        <DataMember()>
        Public Property pActionId As Guid

        <DataMember()>
        Public Property pActionType As NEnums.EActionType
#End Region
    End Class


    <DataContract(Name:="DatabaseExecute_Request_ActionStoredProcedure")>
    Public Class ActionStoredProcedure
        Inherits BaseAction
        Public Sub New()

        End Sub

#Region "01. Properties"
        <DataMember()>
        Public Property pStoredProcedureName As String

        ''' <summary>
        ''' Each argument carries its direction, ODBC type and size. The response returns only the
        ''' name and value for each argument.
        ''' </summary>
        <DataMember()>
        Public Property pArguments As ActionStoredProcedureArgument()
#End Region
    End Class

    <DataContract(Name:="DatabaseExecute_Request_ActionStoredProcedureArgument")>
    Public Class ActionStoredProcedureArgument
        Public Sub New()

        End Sub

#Region "Properties"
        <DataMember()>
        Public Property pName As String

        <DataMember()>
        Public Property pDirection As NEnums.EStoredProcedureArgumentDirection

        <DataMember()>
        Public Property pType As Odbc.OdbcType

        <DataMember()>
        Public Property pSize As Integer

        <DataMember()>
        Public Property pValue As Object
#End Region
    End Class

    <DataContract(Name:="DatabaseExecute_Request_ActionTableToServer")>
    Public Class ActionTableToServer
        Inherits BaseAction
        Public Sub New()

        End Sub

#Region "Properties"
        <DataMember()>
        Public Property pTableName As String

        <DataMember()>
        Public Property pColumns As TableColumn()

        ''' <summary>
        ''' pUniqueColumns is a second column list next to pColumns. The two YN flags default to
        ''' False when they are left out of the message.
        ''' </summary>
        <DataMember()>
        Public Property pUniqueColumns As TableColumn()

        <DataMember()>
        Public Property pRows As TableRow()

        <DataMember()>
        Public Property pDeleteBeforeAddYN As Boolean

        <DataMember()>
        Public Property pDeleteRowsYN As Boolean
#End Region
    End Class


    <DataContract(Name:="DatabaseExecute_Request_ActionTableToClient")>
    Public Class ActionTableToClient
        Inherits BaseAction
        Public Sub New()

        End Sub


#Region "01. Properties"
        <DataMember()>
        Public Property pTableName As String

        <DataMember()>
        Public Property pColumns As TableColumn()

        <DataMember()>
        Public Property pWhereConditions As WhereCondition()

        ''' <summary>
        ''' Nullable, so leaving it out stays distinct from sending zero.
        ''' </summary>
        <DataMember()>
        Public Property pMaxNumberOfRecords As Integer?
#End Region
    End Class

    <DataContract(Name:="DatabaseExecute_Request_WhereCondition")>
    Public Class WhereCondition
        Public Sub New()

        End Sub

#Region "01. Properties"
        <DataMember()>
        Public Property pColumn As TableColumn

        <DataMember()>
        Public Property pCompareType As NEnums.EWhereConditionCompareType

        <DataMember()>
        Public Property pValue As Object
#End Region
    End Class


    ''' <summary>
    ''' Shared by the upload, read and where-condition shapes to name a column with its OdbcType and
    ''' size.
    ''' </summary>
    Public Class TableColumn
        Public Sub New()

        End Sub

#Region "Properties"
        <DataMember()>
        Public Property pName As String

        <DataMember()>
        Public Property pType As Odbc.OdbcType

        <DataMember()>
        Public Property pSize As Integer
#End Region
    End Class
End Namespace
