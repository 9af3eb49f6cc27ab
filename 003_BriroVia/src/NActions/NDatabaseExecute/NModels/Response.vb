' Describes the reply to a database execute call: the base response state plus one result per
' action. A stored procedure result carries argument values, an upload result carries added and
' changed counts, and a read result carries rows. The NResponse import makes the KnownType
' attributes name these response classes, so the polymorphic pActions array can be deserialized.
Imports System.Runtime.Serialization
Imports BriroVia.NActions.NDatabaseExecute.NModels.NResponse
Imports BriroVia.NGeneral.NEnums
Imports BriroVia.NGeneral.NModels

Namespace NActions.NDatabaseExecute.NModels
    <DataContract(Name:="DatabaseExecute_Response")>
    <KnownType(GetType(ActionStoredProcedure))>
    <KnownType(GetType(ActionTableToServer))>
    <KnownType(GetType(ActionTableToClient))>
    Public Class Response
        Inherits NGeneral.NModels.Response
        ''' <summary>
        ''' Parameterless constructor needed by the serializer.
        ''' </summary>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' Success constructor: sets the state to OK through the base and stores the action results
        ''' as given.
        ''' </summary>
        Public Sub New(iActions As BaseAction())
            MyBase.New(EResponseState.OK)

            pActions = iActions
        End Sub

        ''' <summary>
        ''' Used for failures or other states; pActions is left Nothing.
        ''' </summary>
        Public Sub New(iState As EResponseState, Optional iCode As String = Nothing, Optional iMessage As String = Nothing)
            MyBase.New(iState, iCode, iMessage)

        End Sub


#Region "01. Properties"
        <DataMember()>
        Public Property pActions As BaseAction()
#End Region
    End Class
End Namespace

Namespace NActions.NDatabaseExecute.NModels.NResponse
    ''' <summary>
    ''' pActionId is the only member shared by all action results.
    ''' </summary>
    <DataContract(Name:="DatabaseExecute_Response_BaseAction")>
    Public MustInherit Class BaseAction
        Protected Sub New()

        End Sub


#Region "01. Properties"
        <DataMember()>
        Public Property pActionId As Guid
#End Region
    End Class


    <DataContract(Name:="DatabaseExecute_Response_ActionStoredProcedure")>
    Public Class ActionStoredProcedure
        Inherits BaseAction
        Public Sub New()

        End Sub

#Region "01. Properties"
        ''' <summary>
        ''' Only name and value come back for each argument, unlike the request argument, which also
        ''' carries direction, type and size.
        ''' </summary>
        <DataMember()>
        Public Property pArguments As ActionStoredProcedureArgument()
#End Region
    End Class

    <DataContract(Name:="DatabaseExecute_Response_ActionStoredProcedureArgument")>
    Public Class ActionStoredProcedureArgument
        Public Sub New()

        End Sub


#Region "01. Properties"
        <DataMember()>
        Public Property pName As String

        <DataMember()>
        Public Property pValue As Object
#End Region
    End Class


    <DataContract(Name:="DatabaseExecute_Response_ActionTableToServer")>
    Public Class ActionTableToServer
        Inherits BaseAction
        Public Sub New()

        End Sub


#Region "01. Properties"
        <DataMember()>
        Public Property pNumberOfRecordsAdded As Integer

        <DataMember()>
        Public Property pNumberOfRecordsChanged As Integer
#End Region
    End Class


    <DataContract(Name:="DatabaseExecute_Response_ActionTableToClient")>
    Public Class ActionTableToClient
        Inherits BaseAction
        Public Sub New()

        End Sub


#Region "01. Properties"
        <DataMember()>
        Public Property pNumberOfRecords As Integer

        <DataMember()>
        Public Property pTotalNumberOfRecords As Integer

        <DataMember()>
        Public Property pRows As TableRow()
#End Region
    End Class
End Namespace
