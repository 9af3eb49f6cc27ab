' Creating a Policy installs its mCheckValidationResult as the process-wide server certificate
' check, and mInit creates the one instance held in a shared field.
Imports System.Net
Imports System.Security.Cryptography.X509Certificates
Imports BRIGHT_Framework_Lib_Log
Imports System.Net.Security

Namespace NApplication
Public Class Policy

#Region "Public"

    Public Sub New()
        ' This callback applies to every later HTTPS connection made through ServicePointManager,
        ' and each new Policy replaces the previous callback.
        ServicePointManager.ServerCertificateValidationCallback = AddressOf mCheckValidationResult
    End Sub

#End Region

#Region "Private"

    Private Shared _policy As Policy

    Protected Friend Shared Sub mInit()
        'Policy
        _policy = New Policy
    End Sub

    Public Function mCheckValidationResult(sender As Object, certificate As X509Certificate, chain As X509Chain, sslPolicyErrors As SslPolicyErrors) As Boolean
        'Accept the certificate only if the platform validation succeeded
        Return sslPolicyErrors = SslPolicyErrors.None
    End Function

#End Region

End Class
End Namespace
