' Stand-in for the Windows firewall's COM type library: only the members the admin program calls.
' Nothing implements them here; the firewall manager is created from its CLSID at run time, which
' fails where there is no Windows firewall, and the caller's own error path reports that.

Public Enum NET_FW_IP_PROTOCOL_
    NET_FW_IP_PROTOCOL_TCP = 6
    NET_FW_IP_PROTOCOL_UDP = 17
End Enum

Public Interface INetFwOpenPort
    ReadOnly Property Enabled As Boolean
End Interface

Public Interface INetFwOpenPorts
    Function Item(ByVal portNumber As Integer, ByVal ipProtocol As NET_FW_IP_PROTOCOL_) As INetFwOpenPort
End Interface

Public Interface INetFwProfile
    ReadOnly Property GloballyOpenPorts As INetFwOpenPorts
End Interface

Public Interface INetFwPolicy
    ReadOnly Property CurrentProfile As INetFwProfile
End Interface

Public Interface INetFwMgr
    ReadOnly Property LocalPolicy As INetFwPolicy
End Interface
