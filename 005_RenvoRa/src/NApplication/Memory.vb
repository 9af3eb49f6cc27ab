' Keeps one shared Client connection for the application, built from the values in Settings and
' rebuilt whenever it is missing, forced or no longer available. It also reports whether the
' process was started with the "/monitor" switch.
Imports BRIGHT_Framework
Imports ValteVio

Imports PeltaTix.NCommunication

Namespace NApplication
Public Class Memory

#Region "Public"

    Private Shared _client As Client
    ''' <summary>
    ''' Every read goes through mGetClient, so reading this property can replace the cached client;
    ''' passing True always builds a fresh one.
    ''' </summary>
    Public Shared ReadOnly Property pClient(Optional ByVal iForceRenew As Boolean = False) As Client
        Get
            Return mGetClient(iForceRenew)
        End Get
    End Property

    Public Shared ReadOnly Property pMonitor As Boolean
        Get
            ' Each argument is matched whole and case-sensitively, so "/Monitor" or "-monitor" do
            ' not count.
            Return Environment.GetCommandLineArgs.Contains("/monitor")
        End Get
    End Property

#End Region

#Region "Private"

    Private Shared Function mGetClient(Optional ByVal iForceRenew As Boolean = False)
        'Initialize Connection
        If _client Is Nothing OrElse iForceRenew OrElse Not _client.mIsAvailable Then
            ' The old client is overwritten without being closed here.
            _client = New Client(Settings.pServerAddress, Settings.pServerPort, Settings.pCredentailsUsername, Settings.pCredentialsPassword,
                                 Settings.pClientGUID, Settings.pClientDealer, Settings.pClientLicense, Settings.pClientProduct, Settings.pClientVersion)
        End If

        Return _client
    End Function

#End Region

End Class
End Namespace
