Imports NetFwTypeLib

Imports BRIGHT_Framework_Lib_Log
Imports BRIGHT_Framework_Lib_Log.NEnums

Namespace NApplication
Public Class Firewall

#Region "Public"

    ''' <summary>
    ''' Returns Nothing when the firewall manager cannot be reached, because that failure happens
    ''' before the result is set. Otherwise it returns whether the TCP port is enabled, or False.
    ''' </summary>
    Public Shared Function mIsOpen(ByVal iPort As Integer) As Boolean?
        Try
            Dim fwPortList As INetFwOpenPorts = mGetFirewall().LocalPolicy.CurrentProfile.GloballyOpenPorts
            Dim fwPort As INetFwOpenPort

            ' Set before the port lookup, so a lookup that throws still returns False rather than
            ' Nothing.
            mIsOpen = False

            'Check Port
            fwPort = fwPortList.Item(iPort, NET_FW_IP_PROTOCOL_.NET_FW_IP_PROTOCOL_TCP)

            mIsOpen = fwPort.Enabled
            fwPort = Nothing
        Catch ex As Exception
            Log.mWrite(EState.Error, ex)
        End Try
    End Function

#End Region

#Region "Private"

    Private Shared Function mGetFirewall() As INetFwMgr
        Dim iFirewall As INetFwMgr = Nothing

        Try
            ' A failed creation is swallowed and Nothing is returned. mIsOpen then fails on first
            ' use.
            ' Mono has no COM: creating the class aborts the whole process instead of failing, so
            ' there it fails here.
            If Type.GetType("Mono.Runtime") IsNot Nothing Then Throw New PlatformNotSupportedException("COM")
            iFirewall = Activator.CreateInstance(Type.GetTypeFromCLSID(New Guid("{304CE942-6E39-40D8-943A-B913C40C9CD4}")))
        Catch ex As Exception

        End Try

        Return iFirewall
    End Function

#End Region

End Class
End Namespace
