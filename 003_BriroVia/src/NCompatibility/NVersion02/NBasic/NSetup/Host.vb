Imports System.ServiceModel
Imports BriroVia.NApplication
Imports BRIGHT_Framework_Lib_Log

Namespace NCompatibility.NVersion02.NBasic.NSetup
    Public Class Host
        Implements IHost
        '''<summary>
        ''' Represents the host to enable the communication with the client.
        ''' </summary>

        'Variables.
        Private _serviceHost As System.ServiceModel.ServiceHost : Private _service As BriroVia.NCompatibility.NVersion02.NBasic.NSetup.Service

        ''' <summary>
        ''' The Service is built once and reused by each ServiceHost that mStart creates.
        ''' </summary>
        Public Sub New(ByVal iIndex As Index)
            _service = New BriroVia.NCompatibility.NVersion02.NBasic.NSetup.Service(iIndex)
        End Sub

        ''' <summary>
        ''' Returns True only after Open succeeds; otherwise the exception is logged, a partly built
        ''' host is aborted, and False is returned.
        ''' </summary>
        Public Function mStart() As Boolean Implements IHost.mStart
            Dim vCheck As Boolean = False

            Try
                'Füge die Path.
                Dim vStringAddress As String = ""
                vStringAddress = vStringAddress & If(Memory.pSettings.pHostingSsl, "https", "http") & "://"
                vStringAddress = vStringAddress & Memory.pSettings.pHostingAddress & ":" & Memory.pSettings.pHostingPort
                vStringAddress = vStringAddress & "/Basic/Setup"
                ' A malformed address or port throws UriFormatException here and leads to False.
                Dim VAddress As New System.Uri(vStringAddress)

                ' Initialize the ServiceHost
                Me._serviceHost = New System.ServiceModel.ServiceHost(_service, New System.Uri() {VAddress})
                If Memory.pSettings.pHostingSsl Then
                    'Add certificate.
                    Me._serviceHost.Credentials.ClientCertificate.Certificate() = Certificate.mGet()
                End If

                'Create aufzurufenden method.
                Dim VBinding As New System.ServiceModel.BasicHttpBinding
                ' With SSL, Transport security makes HTTPS carry the protection, matching the
                ' https scheme chosen above; without it, plain HTTP.
                VBinding.Security.Mode = If(Memory.pSettings.pHostingSsl, ServiceModel.BasicHttpSecurityMode.Transport, ServiceModel.BasicHttpSecurityMode.None)
                ' Open, send and close time out after five minutes each.
                VBinding.OpenTimeout = New System.TimeSpan(0, 5, 0)
                VBinding.SendTimeout = New System.TimeSpan(0, 5, 0)
                VBinding.CloseTimeout = New System.TimeSpan(0, 5, 0)
                ' All limits are raised to 600,000,000 so large payloads fit. In the default
                ' buffered mode MaxBufferSize must equal MaxReceivedMessageSize, so both get the
                ' same value.
                VBinding.MaxReceivedMessageSize = 600000000
                VBinding.MaxBufferPoolSize = 600000000
                VBinding.MaxBufferSize = 600000000
                VBinding.ReaderQuotas.MaxArrayLength = 600000000
                VBinding.ReaderQuotas.MaxBytesPerRead = 600000000
                VBinding.ReaderQuotas.MaxDepth = 600000000
                VBinding.ReaderQuotas.MaxNameTableCharCount = 600000000
                VBinding.ReaderQuotas.MaxStringContentLength = 600000000
                ' The IService contract is exposed at the base address, and the RequestInspector
                ' is attached to this endpoint.
                Dim VEndPoint As System.ServiceModel.Description.ServiceEndpoint = Me._serviceHost.AddServiceEndpoint(GetType(IService), VBinding, VAddress)
                'Für log und entsprechende ip bans.
                VEndPoint.Behaviors.Add(New RequestInspector)

                'Für multithread 
                'Add concurrency and transsaction behaviour.
                Dim metadata As System.ServiceModel.ServiceBehaviorAttribute = DirectCast(Me._serviceHost.Description.Behaviors(GetType(System.ServiceModel.ServiceBehaviorAttribute)), System.ServiceModel.ServiceBehaviorAttribute)
                ' Single mode is mandatory for a ServiceHost built around an existing object; Open
                ' fails with any other mode.
                metadata.InstanceContextMode = System.ServiceModel.InstanceContextMode.Single
                metadata.IgnoreExtensionDataObject = True
                ' Exception details go back to callers inside fault messages.
                metadata.IncludeExceptionDetailInFaults = True

                'Add metadata behaviour.
                Dim wsHttpBinding As New System.ServiceModel.Description.ServiceMetadataBehavior()
                ' Metadata is published at the same URL, over HTTPS or HTTP to match the endpoint
                ' scheme.
                If Memory.pSettings.pHostingSsl Then
                    wsHttpBinding.HttpsGetUrl = VAddress
                    wsHttpBinding.HttpsGetEnabled = True
                Else
                    wsHttpBinding.HttpGetUrl = VAddress
                    wsHttpBinding.HttpGetEnabled = True
                End If
                Me._serviceHost.Description.Behaviors.Add(wsHttpBinding)

                ' Open throws on a port already in use or a bad certificate, and the catch then
                ' aborts the host.
                Me._serviceHost.Open()
                Return True
            Catch ex As Exception
                Log.mWrite(BRIGHT_Framework_Lib_Log.NEnums.EState.FAILURE_SYSTEM, ex)
                ' Abort because a faulted host cannot be closed.
                If Me._serviceHost IsNot Nothing Then
                    Me._serviceHost.Abort()
                End If
            End Try
            ' Only reached after an exception, so it is False.
            Return vCheck
        End Function

        ''' <summary>
        ''' Gives True when there is no host or it is not Opened, leaving a faulted host as it is;
        ''' only a failing Close gives False.
        ''' </summary>
        Public Function mStop() As Boolean Implements IHost.mStop
            Dim vCheck As Boolean = False
            Try
                If Me._serviceHost Is Nothing OrElse Not CommunicationState.Opened = Me._serviceHost.State Then
                    Return True
                End If
                Me._serviceHost.Close()
                Return True
            Catch ex As Exception
                Log.mWrite(BRIGHT_Framework_Lib_Log.NEnums.EState.FAILURE_SYSTEM, ex)
            End Try
            Return vCheck
        End Function
    End Class
End Namespace
