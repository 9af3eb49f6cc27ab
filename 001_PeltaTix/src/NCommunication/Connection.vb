Imports System.ServiceModel
Imports PeltaTix.NCommunication.NService

Namespace NCommunication
    ''' <summary>
    ''' Builds the service channel to the server's Index at http(s)://address:port/ on a
    ''' BasicHttpBinding set up like the server's hosts. Transport security follows
    ''' Settings.pSSLEnabled.
    ''' </summary>
    Public Class Connection

        Private _address As String
        Private _port As Integer

        Public Sub New(iAddress As String, iPort As Integer)
            _address = iAddress
            _port = iPort
        End Sub

        ''' <summary>
        ''' The timeouts are in seconds; a Nothing value keeps the binding's default.
        ''' </summary>
        Public Function mGetService(iTimeoutOpen As Integer?, iTimeoutReceive As Integer?, iTimeoutSend As Integer?, iTimeoutClose As Integer?) As IndexClient
            Dim lSsl As Boolean = Settings.pSSLEnabled

            Dim lBinding As New BasicHttpBinding
            lBinding.Security.Mode = If(lSsl, BasicHttpSecurityMode.Transport, BasicHttpSecurityMode.None)
            lBinding.MaxReceivedMessageSize = 600000000
            lBinding.MaxBufferPoolSize = 600000000
            lBinding.MaxBufferSize = 600000000
            lBinding.ReaderQuotas.MaxArrayLength = 600000000
            lBinding.ReaderQuotas.MaxBytesPerRead = 600000000
            lBinding.ReaderQuotas.MaxDepth = 600000000
            lBinding.ReaderQuotas.MaxNameTableCharCount = 600000000
            lBinding.ReaderQuotas.MaxStringContentLength = 600000000

            If iTimeoutOpen.HasValue Then lBinding.OpenTimeout = TimeSpan.FromSeconds(iTimeoutOpen.Value)
            If iTimeoutReceive.HasValue Then lBinding.ReceiveTimeout = TimeSpan.FromSeconds(iTimeoutReceive.Value)
            If iTimeoutSend.HasValue Then lBinding.SendTimeout = TimeSpan.FromSeconds(iTimeoutSend.Value)
            If iTimeoutClose.HasValue Then lBinding.CloseTimeout = TimeSpan.FromSeconds(iTimeoutClose.Value)

            Dim lAddress As New EndpointAddress(String.Format("{0}://{1}:{2}/", If(lSsl, "https", "http"), _address, _port))
            ' The server's HTTP listener closes a kept-alive connection after 15 s without a request; the
            ' client lets its idle connections go sooner, so no call is sent on one the server is closing.
            Net.ServicePointManager.FindServicePoint(lAddress.Uri).MaxIdleTime = 10000
            Return New IndexClient(lBinding, lAddress)
        End Function

    End Class
End Namespace
