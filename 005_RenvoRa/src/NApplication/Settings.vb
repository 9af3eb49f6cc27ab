' Gives the client its connection and identity values, combining values stored in Settings.ini in
' the application folder with fixed constants. Address, port and client GUID are read through
' Ini.mGet on every access, with a fallback when the key is absent, and their setters write
' straight back to the file. Username, password, dealer, license, product and service name come
' from private constants. The version comes from the assembly.
Imports System.IO

Imports BRIGHT_Framework.BS_Tools
Imports BRIGHT_Framework_Lib_Ini

Namespace NApplication
Public Class Settings

#Region "Public"

    Public Shared Property pServerAddress As String
        Get
            ' Falls back to "localhost" when no Address key exists under the Server section.
            Return Ini.mGet(INI_PATH, "Server", "Address", "localhost")
        End Get
        Set(value As String)
            Ini.mSet(INI_PATH, "Server", "Address", value)
        End Set
    End Property

    Public Shared Property pServerPort As String
        Get
            ' The port lives in the Hosting section, not Server, and stays a string; Memory passes
            ' it to Client as read.
            Return Ini.mGet(INI_PATH, "Hosting", "Port", "5001")
        End Get
        Set(value As String)
            Ini.mSet(INI_PATH, "Hosting", "Port", value)
        End Set
    End Property

    Public Shared ReadOnly Property pCredentailsUsername As String
        Get
            Return CREDENTIALS_USERNAME
        End Get
    End Property

    Public Shared ReadOnly Property pCredentialsPassword As String
        Get
            Return CREDENTIALS_PASSWORD
        End Get
    End Property

    Public Shared Property pClientGUID As String
        Get
            ' With no stored GUID the fallback is Nothing, so the client is built without an
            ' identifier until one is set.
            Return Ini.mGet(INI_PATH, "Client", "GUID", Nothing)
        End Get
        Set(value As String)
            Ini.mSet(INI_PATH, "Client", "GUID", value)
        End Set
    End Property

    Public Shared ReadOnly Property pClientDealer As String
        Get
            Return CLIENT_DEALER
        End Get
    End Property

    Public Shared ReadOnly Property pClientLicense As String
        Get
            Return CLIENT_LICENSE
        End Get
    End Property

    Public Shared ReadOnly Property pClientProduct As String
        Get
            Return CLIENT_PRODUCT
        End Get
    End Property

    Public Shared ReadOnly Property pClientVersion As String
        Get
            Return GetType(Settings).Assembly.GetName.Version.ToString()
        End Get
    End Property

    Public Shared ReadOnly Property pServiceName As String
        Get
            Return SERVICE_NAME
        End Get
    End Property

#End Region

#Region "Private"

    Private Const CREDENTIALS_USERNAME As String = "ServiceUser"
    Private Const CREDENTIALS_PASSWORD As String = "PASSWORD_PLACEHOLDER"
    Private Const CLIENT_DEALER As String = "99"
    Private Const CLIENT_LICENSE As String = "99"
    Private Const CLIENT_PRODUCT As String = "99"
    Private Const SERVICE_NAME As String = "BRIGHT-Net"

    ''' <summary>
    ''' Computed once when the class is first used, so a later change of the current folder does not
    ''' move the file.
    ''' </summary>
    Private Shared INI_PATH As String = Path.Combine(BS_System.Application.pCurrentFolder, "Settings.ini")

#End Region

End Class
End Namespace
