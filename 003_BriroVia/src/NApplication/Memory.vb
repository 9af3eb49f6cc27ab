' Holds process-wide shared state: the running server, the lazily created collections and the
' settings read through them, plus the current RequestInfo, which is kept in Context under the key
' "RequestInfo".
Namespace NApplication
Public Class Memory

    Private Shared _server As Server

    Public Shared Function mGetCollections() As Collections
        ' Created on the first call and returned unchanged afterwards; pCollections and pSettings
        ' both go through here, so settings are fetched from the collections on every access.
        If _collections Is Nothing Then _collections = New Collections()
        Return _collections
    End Function

    'Server
    Public Shared Property pServer As Server
        Get
            Return _server
        End Get
        Set(value As Server)
            _server = value
        End Set
    End Property

    'Collections
    Private Shared _collections As Collections

    'Collections
    Public Shared ReadOnly Property pCollections As Collections
        Get
            Return mGetCollections()
        End Get
    End Property

    'Settings
    Public Shared ReadOnly Property pSettings As NData.NModels.Settings
        Get
            Return pCollections.pSettings.mGet()
        End Get
    End Property

    'Request Info
    Public Shared Property pRequestInfo As RequestInfo
        Get
            Return Context.mGet("RequestInfo")
        End Get
        Set(value As RequestInfo)
            Context.mSet("RequestInfo", value)
        End Set
    End Property

End Class
End Namespace
