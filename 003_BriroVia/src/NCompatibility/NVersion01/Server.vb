Imports System.Runtime.CompilerServices

Imports System.ServiceModel
Imports System.ServiceModel.Description

Imports System.ServiceModel.Channels

Imports Microsoft.VisualBasic.CompilerServices

Imports NFramework = BRIGHT_Framework_Lib_Log

Namespace NCompatibility.NVersion01
''' <summary>
''' Hosts one Service instance as the version 01 WCF endpoint at "/Service". Settings are read when
''' mStart runs.
''' </summary>
Public Class Server
#Region "Attributes"

    Dim _serviceHost As System.ServiceModel.ServiceHost
    Dim _service As NServices.Service

#End Region

#Region "Constructor"
    Public Sub New(
              ByVal iIndex As Index
              )

        ' A single instance passed to ServiceHost requires InstanceContextMode.Single, which
        ' mStart sets before Open.
        Me._service = New NServices.Service(iIndex)

    End Sub

#End Region

#Region "Methods"

    Public Function mStart() As Boolean

        Dim __return As Boolean = False

        Try


            Dim __serverUri As String = ""

            __serverUri &= (If(NApplication.Memory.pSettings.pHostingSsl, "https", "http")) & "://"
            __serverUri &= NApplication.Memory.pSettings.pHostingAddress & ":" & NApplication.Memory.pSettings.pHostingPort
            __serverUri &= "/Service"

            Dim __baseAddress As Uri = New Uri(__serverUri)

            Me._serviceHost = New ServiceHost(Me._service, __baseAddress)

            If (NApplication.Memory.pSettings.pHostingSsl) Then
                Me._serviceHost.Credentials.ClientCertificate.Certificate = NApplication.Certificate.mGet()
            End If


            Dim __binding As New BasicHttpBinding

            ' Transport mode uses HTTPS. The binding's security must match the scheme of the base
            ' address built above.
            __binding.Security.Mode = If(NApplication.Memory.pSettings.pHostingSsl, BasicHttpSecurityMode.Transport, BasicHttpSecurityMode.None)

            ' Opening, sending and closing each time out after 5 minutes.
            __binding.OpenTimeout = New TimeSpan(0, 5, 0)
            __binding.SendTimeout = New TimeSpan(0, 5, 0)
            __binding.CloseTimeout = New TimeSpan(0, 5, 0)
            ' Limits of about 600 MB let large MFile contents pass. In buffered transfer,
            ' MaxBufferSize must equal MaxReceivedMessageSize.
            __binding.MaxReceivedMessageSize = 600000000
            __binding.MaxBufferPoolSize = 600000000
            __binding.MaxBufferSize = 600000000
            __binding.ReaderQuotas.MaxArrayLength = 600000000
            __binding.ReaderQuotas.MaxBytesPerRead = 600000000
            __binding.ReaderQuotas.MaxDepth = 600000000
            __binding.ReaderQuotas.MaxNameTableCharCount = 600000000
            __binding.ReaderQuotas.MaxStringContentLength = 600000000


            ' RequestInspector is attached to this endpoint only.
            Me._serviceHost.AddServiceEndpoint(GetType(NInterfaces.IService), __binding, __baseAddress).Behaviors.Add(New NApplication.RequestInspector())

            ' ServiceHost adds a ServiceBehaviorAttribute itself, so this lookup finds it. Its
            ' settings must be changed before Open.
            Dim __serviceBehaviour As ServiceBehaviorAttribute = DirectCast(Me._serviceHost.Description.Behaviors(GetType(ServiceBehaviorAttribute)), ServiceBehaviorAttribute)

            __serviceBehaviour.InstanceContextMode = InstanceContextMode.Single
            __serviceBehaviour.IgnoreExtensionDataObject = True
            __serviceBehaviour.IncludeExceptionDetailInFaults = True


            ' Metadata is published by GET at the base address, over the same scheme as the
            ' endpoint.
            Dim __smb As New ServiceMetadataBehavior()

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
            ' Abort releases a partially opened host, and mStart then returns False.
            If (Me._serviceHost IsNot Nothing) Then Me._serviceHost.Abort()

        End Try

        Return __return

    End Function

    Public Function mStop() As Boolean

        Dim __return As Boolean = False

        Try

            ' Stopping a host that was never started, failed to open or is already closed counts
            ' as success.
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
