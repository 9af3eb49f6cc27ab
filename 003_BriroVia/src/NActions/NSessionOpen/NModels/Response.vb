Imports System.Runtime.Serialization

Namespace NActions.NSessionOpen.NModels
''' <summary>
''' The contract name SessionOpen_Response replaces the class name in serialized form. Only members
''' marked DataMember, here and in the base contract, are included.
''' </summary>
<DataContract(Name:="SessionOpen_Response")>
Public Class Response
    Inherits NGeneral.NModels.Response
    ''' <summary>
    ''' Leaves both GUIDs Nothing. The response state is whatever the base parameterless constructor
    ''' sets.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    '-------------------------------------------------------------------------------------------------------------------------------------------------------------------------------
    Public Sub New(iSession As NData.NModels.Session)
        ' This overload always reports OK, so it builds only a successful session-open reply.
        MyBase.New(NGeneral.NEnums.EResponseState.OK)
        ' iSession must not be Nothing, because both GUIDs are read from it.
        _clientGUID = iSession.pClientGuid
        _sessionGUID = iSession.pGuid
    End Sub

    '-------------------------------------------------------------------------------------------------------------------------------------------------------------------------------
    Private _clientGUID As String
    ''' <summary>
    ''' With no Name given, this member is serialized under the property name pClientGUID.
    ''' </summary>
    <DataMember>
    Public Property pClientGUID As String
        Get
            Return _clientGUID
        End Get
        Set(value As String)
            _clientGUID = value
        End Set
    End Property

    '-------------------------------------------------------------------------------------------------------------------------------------------------------------------------------
    Private _sessionGUID As String
    ''' <summary>
    ''' Carries iSession.pGuid when built from a session. Otherwise it stays Nothing until set.
    ''' </summary>
    <DataMember>
    Public Property pSessionGUID As String
        Get
            Return _sessionGUID
        End Get
        Set(value As String)
            _sessionGUID = value
        End Set
    End Property

End Class
End Namespace
