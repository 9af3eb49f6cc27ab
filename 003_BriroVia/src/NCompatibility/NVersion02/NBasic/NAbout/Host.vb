Imports System.ServiceModel
Imports System.ServiceModel.Description

Imports System.Runtime.CompilerServices

Imports NFramework = BRIGHT_Framework_Lib_Log

Namespace NCompatibility.NVersion02.NBasic.NAbout
''' <summary>
''' Hosts the version 02 Basic/About service. The binding and behaviours match the version 01
''' Server, but the path and contract differ.
''' </summary>
Public Class Host
    Implements IHost


#Region "Attributes"

    Private _serviceHost As ServiceHost
    Private _service As Service

#End Region

#Region "Constructors"

    Public Sub New(ByVal iIndex As Index)

        ' One Service instance serves every call, which is why InstanceContextMode.Single is set
        ' in mStart.
        Me._service = New Service(iIndex)

    End Sub

#End Region

#Region "Methods"

    Public Function mStart() As Boolean Implements IHost.mStart

        Dim __return As Boolean = False

        Try

            'my former version defined the uri very different than the other ones

            Dim __uri As String = ""

            __uri &= (If(NApplication.Memory.pSettings.pHostingSsl, "https", "http")) & "://"
            __uri &= NApplication.Memory.pSettings.pHostingAddress & ":" & NApplication.Memory.pSettings.pHostingPort
            __uri &= "/Basic/About"


            Dim __baseAddress As Uri = New Uri(__uri)

            Me._serviceHost = New ServiceHost(Me._service, __baseAddress)

            If (NApplication.Memory.pSettings.pHostingSsl) Then
                Me._serviceHost.Credentials.ClientCertificate.Certificate = NApplication.Certificate.mGet
            End If

            Dim __serviceBinding As New BasicHttpBinding

            ' Transport security means HTTPS and must agree with the scheme chosen above.
            __serviceBinding.Security.Mode = If(NApplication.Memory.pSettings.pHostingSsl, BasicHttpSecurityMode.Transport, BasicHttpSecurityMode.None)

            __serviceBinding.OpenTimeout = New TimeSpan(0, 5, 0)
            __serviceBinding.SendTimeout = New TimeSpan(0, 5, 0)
            __serviceBinding.CloseTimeout = New TimeSpan(0, 5, 0)
            ' In buffered transfer, MaxBufferSize must equal MaxReceivedMessageSize; both are
            ' about 600 MB.
            __serviceBinding.MaxReceivedMessageSize = 600000000
            __serviceBinding.MaxBufferPoolSize = 600000000
            __serviceBinding.MaxBufferSize = 600000000
            __serviceBinding.ReaderQuotas.MaxArrayLength = 600000000
            __serviceBinding.ReaderQuotas.MaxBytesPerRead = 600000000
            __serviceBinding.ReaderQuotas.MaxDepth = 600000000
            __serviceBinding.ReaderQuotas.MaxNameTableCharCount = 600000000
            __serviceBinding.ReaderQuotas.MaxStringContentLength = 600000000

            ' The endpoint serves NBasic.NAbout.IService, and RequestInspector is attached to it.
            Me._serviceHost.AddServiceEndpoint(GetType(NBasic.NAbout.IService), __serviceBinding, __baseAddress).Behaviors.Add(New NApplication.RequestInspector())

            Dim __serviceBehaviour As ServiceBehaviorAttribute = DirectCast(Me._serviceHost.Description.Behaviors(GetType(ServiceBehaviorAttribute)), ServiceBehaviorAttribute)

            ' These settings take effect only if made before Open.
            __serviceBehaviour.InstanceContextMode = InstanceContextMode.Single
            __serviceBehaviour.IgnoreExtensionDataObject = True
            __serviceBehaviour.IncludeExceptionDetailInFaults = True

            Dim __smb As New ServiceMetadataBehavior()

            ' Metadata GET is enabled only for the scheme the endpoint uses.
            If (NApplication.Memory.pSettings.pHostingSsl) Then
                __smb.HttpsGetUrl = __baseAddress
                __smb.HttpsGetEnabled = True
            Else
                __smb.HttpGetUrl = __baseAddress
                __smb.HttpGetEnabled = True
            End If
            Me._serviceHost.Description.Behaviors.Add(__smb)

            Me._serviceHost.Open()

            __return = True

        Catch e As Exception

            NFramework.Log.mWrite(NFramework.NEnums.EState.Crashed, e)
            ' Abort releases a partially opened host so that mStart can be called again.
            If (Me._serviceHost IsNot Nothing) Then Me._serviceHost.Abort()

        End Try

        Return __return

    End Function

    Public Function mStop() As Boolean Implements IHost.mStop

        Dim __return As Boolean = False

        Try

            ' Stopping is idempotent: a missing host or one not open counts as success.
            If (Me._serviceHost Is Nothing OrElse Me._serviceHost.State <> CommunicationState.Opened) Then
                __return = True
                Exit Try
            End If

            Me._serviceHost.Close()

            __return = True

        Catch e As Exception

            NFramework.Log.mWrite(NFramework.NEnums.EState.Crashed, e)

        End Try

        Return __return

    End Function

#End Region


End Class

End Namespace
