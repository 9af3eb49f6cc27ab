' Immutable ITaskIdentityStatus holding an identity, a status, a notifier flag and an optional
' message, all set once in the constructor. Only pIdentity is public on the class itself. Status,
' flag and message are Private interface implementations, so callers can read them only through an
' ITaskIdentityStatus reference.
Namespace BRIGHT_Framework.NGeneral
Public Class TaskIdentityStatus
    Implements ITaskIdentityStatus
    Private _identity As String
    Private _status As ETaskStatus
    Private _notifierEnabledYN As Boolean
    Private _message As String

    Public Sub New(ByVal iIdentity As String, ByVal iStatus As ETaskStatus, ByVal iNotifierEnabledYN As Boolean, Optional ByVal iMessage As String = Nothing)
        _identity = iIdentity
        _status = iStatus
        _notifierEnabledYN = iNotifierEnabledYN
        _message = iMessage
    End Sub

    Public ReadOnly Property pIdentity As String Implements NGeneral.ITaskIdentityStatus.pIdentity
        Get
            Return _identity
        End Get
    End Property

    Private ReadOnly Property pStatus As BRIGHT_Framework.NGeneral.ETaskStatus Implements NGeneral.ITaskIdentityStatus.pStatus
        Get
            Return _status
        End Get
    End Property

    Private ReadOnly Property pNotifierEnabledYN As Boolean Implements NGeneral.ITaskIdentityStatus.pNotifierEnabledYN
        Get
            Return _notifierEnabledYN
        End Get
    End Property

    Private ReadOnly Property pMessage As String Implements NGeneral.ITaskIdentityStatus.pMessage
        Get
            Return _message
        End Get
    End Property
End Class
End Namespace
