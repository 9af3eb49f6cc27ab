' Returns the application's current hosting, file-directory and logging settings to an agent. The
' handler reads five values from the in-memory settings and passes them straight to the response
' constructor, in parameter order. The response keeps the SSL flag as a Boolean field but exposes
' it through a string property, so it is serialized as text.
Imports System.Runtime.Serialization
Imports BriroVia.NGeneral.NModels
Imports BriroVia.NGeneral.NEnums

Namespace NActions.NAgentGetSettings

    Public Class Handler
        Inherits Handler(Of NModels.Request, NModels.Response)

    #Region "Constructors"
        Public Sub New(ByVal iIndex As Index)
            MyBase.New(iIndex, NData.NEnums.ERequestAction.AGENT_GETSETTINGS, True)
        End Sub
    #End Region

    #Region "Methods - Overrides"
        Protected Overrides Function mGetResponse(ByVal iRequest As NGeneral.NModels.Request) As NGeneral.NModels.Response
            mValidate(iRequest)
            ' Argument order must match the constructor: port, SSL flag, server-bound directory,
            ' client-bound directory, logging flag.
            Return New NModels.Response(NApplication.Memory.pSettings.pHostingPort,
                                        NApplication.Memory.pSettings.pHostingSsl,
                                        NApplication.Memory.pSettings.pFileDirectoryToServer,
                                        NApplication.Memory.pSettings.pFileDirectoryToClient,
                                        NApplication.Memory.pSettings.pLogEnabled)
        End Function
    #End Region

    #Region "Methods"
        Private Sub mValidate(ByVal iRequest As NModels.Request)

        End Sub
    #End Region

    End Class

End Namespace

Namespace NActions.NAgentGetSettings.NModels

#Region "Class - Request"
    <DataContract(Name:="AgentGetSettings_Request")> _
    Public Class Request
        Inherits NGeneral.NModels.Request

#Region "Constructors"
        Public Sub New()
        End Sub
#End Region

    End Class
#End Region

#Region "Class - Response"
    <DataContract(Name:="AgentGetSettings_Response")> _
    Public Class Response
        Inherits NGeneral.NModels.Response

#Region "Fields"
        ''' <summary>
        ''' Backing store for pHostingSSL; the string property converts to and from this field.
        ''' </summary>
        Private _hostingSsl As Boolean
#End Region

#Region "Constructors"
        Public Sub New()
        End Sub

        Public Sub New(ByVal iHostingPort As String,
                       ByVal iHostingSsl As Boolean,
                       ByVal iDirectoryToServer As String,
                       ByVal iDirectoryToClient As String,
                       ByVal iLogEnabled As Boolean)
            MyBase.New(EResponseState.OK)
            Me.pHostingPort = iHostingPort
            Me._hostingSsl = iHostingSsl
            Me.pDirectoryToServer = iDirectoryToServer
            Me.pDirectoryToClient = iDirectoryToClient
            Me.pLogEnabled = iLogEnabled
        End Sub
#End Region

#Region "Properties"
        <DataMember()> Public Property pHostingPort As String

        ''' <summary>
        ''' The getter uses CStr, so True becomes "True" and False becomes "False". The setter uses
        ''' CBool, so incoming text that cannot be converted throws InvalidCastException during
        ''' assignment or deserialization.
        ''' </summary>
        <DataMember()> Public Property pHostingSSL As String
            Get
                Return CStr(Me._hostingSsl)
            End Get
            Set(ByVal value As String)
                Me._hostingSsl = CBool(value)
            End Set
        End Property

        <DataMember()> Public Property pDirectoryToServer As String
        <DataMember()> Public Property pDirectoryToClient As String
        <DataMember()> Public Property pLogEnabled As Boolean
#End Region

    End Class
#End Region

End Namespace
