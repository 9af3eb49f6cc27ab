Imports System.ServiceModel
Imports System.ServiceModel.Description
Imports BRIGHT_Framework_Lib_Log

''' <summary>
''' Hosts the Index service at scheme://address:port/ (from the settings) and runs the background
''' processes; stopping saves every collection.
''' </summary>
Public Class Server

    ''' <summary>
    ''' This one Index is both the instance the ServiceHost serves and the one handed to the two
    ''' legacy servers.
    ''' </summary>
    Private _index As New Index
    Private _serviceHost As ServiceHost
    ' The legacy services of the older clients, on the same Index.
    Private _serverVersion01 As New NCompatibility.NVersion01.Server(_index)
    Private _serverVersion02 As New NCompatibility.NVersion02.Server(_index)

    Public Function mStart() As Boolean
        Dim rValue As Boolean = False
        Try
            Dim lSettings As NData.NModels.Settings = NApplication.Memory.pSettings
            Dim lBaseAddress As New Uri(If(lSettings.pHostingSsl, "https", "http") & "://" & lSettings.pHostingAddress & ":" & lSettings.pHostingPort & "/")

            _serviceHost = New ServiceHost(_index, lBaseAddress)

            If lSettings.pHostingSsl Then
                ' The self-signed certificate is made and stored on the first start, then bound to the port.
                Dim lCertificate = NApplication.Certificate.mGet()
                If lCertificate Is Nothing Then
                    lCertificate = NApplication.Certificate.mGenerate()
                    NApplication.Certificate.mRegister(lCertificate)
                End If
                NApplication.Certificate.mBind(lCertificate)
                _serviceHost.Credentials.ClientCertificate.Certificate = lCertificate
            End If

            Dim lBinding As New BasicHttpBinding
            ' Transport sends the messages over HTTPS, matching the https scheme picked above;
            ' None leaves them as plain HTTP.
            lBinding.Security.Mode = If(lSettings.pHostingSsl, BasicHttpSecurityMode.Transport, BasicHttpSecurityMode.None)
            lBinding.OpenTimeout = New TimeSpan(0, 5, 0)
            lBinding.SendTimeout = New TimeSpan(0, 5, 0)
            lBinding.CloseTimeout = New TimeSpan(0, 5, 0)
            ' All quotas are raised to 600,000,000, far above the default message size of 65,536
            ' bytes; in the default buffered transfer mode WCF needs MaxBufferSize equal to
            ' MaxReceivedMessageSize.
            lBinding.MaxReceivedMessageSize = 600000000
            lBinding.MaxBufferPoolSize = 600000000
            lBinding.MaxBufferSize = 600000000
            lBinding.ReaderQuotas.MaxArrayLength = 600000000
            lBinding.ReaderQuotas.MaxBytesPerRead = 600000000
            lBinding.ReaderQuotas.MaxDepth = 600000000
            lBinding.ReaderQuotas.MaxNameTableCharCount = 600000000
            lBinding.ReaderQuotas.MaxStringContentLength = 600000000

            ' Endpoint behaviors such as the RequestInspector must be added before Open, which is
            ' when the host applies them.
            _serviceHost.AddServiceEndpoint(GetType(IIndex), lBinding, lBaseAddress).Behaviors.Add(New NApplication.RequestInspector())

            Dim lServiceBehavior As ServiceBehaviorAttribute = DirectCast(_serviceHost.Description.Behaviors(GetType(ServiceBehaviorAttribute)), ServiceBehaviorAttribute)
            ' A host built around an existing instance requires InstanceContextMode.Single,
            ' otherwise Open throws; with the default ConcurrencyMode the calls on it are handled
            ' one at a time.
            lServiceBehavior.InstanceContextMode = InstanceContextMode.Single
            lServiceBehavior.IgnoreExtensionDataObject = True
            lServiceBehavior.IncludeExceptionDetailInFaults = True

            Dim lMetadataBehavior As New ServiceMetadataBehavior()
            If lSettings.pHostingSsl Then
                lMetadataBehavior.HttpsGetUrl = lBaseAddress
                lMetadataBehavior.HttpsGetEnabled = True
            Else
                lMetadataBehavior.HttpGetUrl = lBaseAddress
                lMetadataBehavior.HttpGetEnabled = True
            End If
            _serviceHost.Description.Behaviors.Add(lMetadataBehavior)

            ' If Open throws, neither the legacy servers nor the background processes start, and
            ' mStart returns False.
            _serviceHost.Open()
            _serverVersion01.mStart()
            _serverVersion02.mStart()

            NBackground.Controller.mStart()

            rValue = True
        Catch ex As Exception
            Log.mWrite(NEnums.EState.Crashed, ex)
            If _serviceHost IsNot Nothing AndAlso _serviceHost.State = CommunicationState.Faulted Then _serviceHost.Abort()
        End Try
        Return rValue
    End Function

    Public Function mStop() As Boolean
        Dim rValue As Boolean = False
        Try
            ' Stopping runs in the reverse order of mStart, so the collections are exported only
            ' after the background processes, the legacy servers and the host have stopped.
            NBackground.Controller.mStop()
            _serverVersion01.mStop()
            _serverVersion02.mStop()
            If _serviceHost IsNot Nothing AndAlso _serviceHost.State = CommunicationState.Opened Then _serviceHost.Close()
            ' An exception in any earlier step skips this export, and mStop returns False.
            NApplication.Memory.pCollections.mExport()
            rValue = True
        Catch ex As Exception
            Log.mWrite(NEnums.EState.Crashed, ex)
        End Try
        Return rValue
    End Function

    ''' <summary>
    ''' Both results are ignored; mStart creates a new ServiceHost, while the Index and the two
    ''' legacy servers are reused.
    ''' </summary>
    Public Sub mRestart()
        mStop()
        mStart()
    End Sub

End Class
