Imports BriroVia.NApplication
Imports Org.BouncyCastle.Asn1.X509
Imports Org.BouncyCastle.Crypto
Imports Org.BouncyCastle.Crypto.Generators
Imports Org.BouncyCastle.Crypto.Prng
Imports Org.BouncyCastle.Math
Imports Org.BouncyCastle.Pkcs
Imports Org.BouncyCastle.Security
Imports Org.BouncyCastle.Utilities
Imports Org.BouncyCastle.X509
Imports System.IO
Imports System.Net
Imports System.Runtime.InteropServices
Imports System.Security.Cryptography.X509Certificates

Namespace NApplication
Public Class Certificate

    'Constants
    Const CERT_STORE_LOCATION As StoreLocation = StoreLocation.LocalMachine
    ''' <summary>
    ''' mGet and mRegister both open this store, and mBind passes its name (My) to the HTTP Server
    ''' API, so all three must agree for the bound hash to point at a stored certificate.
    ''' </summary>
    Const CERT_STORE_NAME As StoreName = StoreName.My

    'Constants (Ref: winerror.h)
    Const ERROR_NONE As UInteger = &H0
    ''' <summary>
    ''' Win32 return codes of the HTTP Server API calls; zero means success.
    ''' </summary>
    Const ERROR_ALREADY_EXISTS As UInteger = &HB7

    'Constants (Ref: http.h)
    Const HTTP_INITIALIZE_CONFIG As UInteger = &H2
    Const HTTP_SERVICE_CONFIG_SSL_FLAG_USE_DS_MAPPER As UInteger = &H1
    Const HTTP_SERVICE_CONFIG_SSL_FLAG_NEGOTIATE_CLIENT_CERT As UInteger = &H2
    Const HTTP_SERVICE_CONFIG_SSL_FLAG_NO_RAW_FILTER As UInteger = &H4

    'Structures (Ref: http.h)
    Private Structure SHttpServiceConfigSslKey
        Dim pIpPort As IntPtr
    End Structure

    ''' <summary>
    ''' Field order and types follow the native SSL parameter block, because StructureToPtr lays the
    ''' fields out in sequence; the LPWStr strings are copied to unmanaged memory during marshaling.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Unicode)> _
    Private Structure SHttpServiceConfigSslParam
        Dim SslHashLength As Integer
        Dim pSslHash As IntPtr
        Dim AppId As Guid
        <MarshalAs(UnmanagedType.LPWStr)> Dim pSslCertStoreName As String
        Dim DefaultCertCheckMode As UInteger
        Dim DefaultRevocationFreshnessTime As Integer
        Dim DefaultRevocationUrlRetrievalTimeout As Integer
        <MarshalAs(UnmanagedType.LPWStr)> Dim pDefaultSslCtlIdentifier As String
        <MarshalAs(UnmanagedType.LPWStr)> Dim pDefaultSslCtlStoreName As String
        Dim DefaultFlags As UInteger
    End Structure

    Private Structure SHttpServiceConfigSslSet
        Dim KeyDesc As SHttpServiceConfigSslKey
        Dim ParamDesc As SHttpServiceConfigSslParam
    End Structure

    'Enumerations (Ref: http.h)
    Private Enum SHttpServiceConfigId As Integer
        HttpServiceConfigIPListenList
        HttpServiceConfigSSLCertInfo
        HttpServiceConfigUrlAclInfo
        HttpServiceConfigMax
    End Enum

    Private Structure SHttpApiVersion
        Dim HttpApiMajorVersion As UInt16
        Dim HttpApiMinorVersion As UInt16
    End Structure

    Private Declare Function HttpInitialize Lib "httpapi.dll" (ByVal Version As SHttpApiVersion, ByVal Flags As UInteger, ByVal pReserved As IntPtr) As UInteger
    Private Declare Function HttpSetServiceConfiguration Lib "httpapi.dll" (ByVal ServiceIntPtr As IntPtr, ByVal ConfigId As SHttpServiceConfigId, ByVal pConfigInformation As IntPtr, ByVal ConfigInformationLength As Integer, ByVal pOverlapped As IntPtr) As UInteger
    Private Declare Function HttpDeleteServiceConfiguration Lib "httpapi.dll" (ByVal ServiceIntPtr As IntPtr, ByVal ConfigId As SHttpServiceConfigId, ByVal pConfigInformation As IntPtr, ByVal ConfigInformationLength As Integer, ByVal pOverlapped As IntPtr) As UInteger
    Private Declare Function HttpTerminate Lib "httpapi.dll" (ByVal Flags As UInteger, ByVal pReserved As IntPtr) As UInteger

    ''' <summary>
    ''' Returns the first matching certificate whose private key can be read, or Nothing if none
    ''' qualifies; a match without an accessible key is skipped.
    ''' </summary>
    Public Shared Function mGet() As X509Certificate2
        Dim _Certificate As X509Certificate2 = Nothing
        'Lookup certificate in store
        Dim lStore As New X509Store(CERT_STORE_NAME, CERT_STORE_LOCATION)
        lStore.Open(OpenFlags.ReadOnly)
        ' validOnly is False, so certificates that do not chain to a trusted root, such as the
        ' self-signed one from mGenerate, are still found.
        For Each lCertificate As X509Certificate2 In lStore.Certificates.Find(X509FindType.FindBySubjectDistinguishedName, "CN=" & Memory.pSettings.pHostingCertificate, False)
            If mHasPrivateKey(lCertificate) = True Then
                _Certificate = lCertificate
                Exit For
            End If
        Next
        lStore.Close()
        Return _Certificate
    End Function

    Public Shared Function mGenerate() As X509Certificate2
        Dim _Certificate As X509Certificate2 = Nothing
        'Adapting code provided under Ref: http://stackoverflow.com/questions/4535633/how-to-create-x509certificate2-self-signed-certificate
        Dim lSubjectName As X509Name = New X509Name("CN=" & Memory.pSettings.pHostingCertificate)
        'Initialize random number generator
        Dim lRandomGenerator As SecureRandom = New SecureRandom(New CryptoApiRandomGenerator())
        'Generate certificate generator
        Dim lCertificateGenerator As X509V3CertificateGenerator = New X509V3CertificateGenerator()
        lCertificateGenerator.SetSignatureAlgorithm("SHA256WithRSAEncryption")
        'Generate serial number
        Dim lSerial As BigInteger = BigIntegers.CreateRandomInRange(BigInteger.One, BigInteger.ValueOf(Long.MaxValue), lRandomGenerator)
        lCertificateGenerator.SetSerialNumber(lSerial)
        'Set subject and issuer name
        lCertificateGenerator.SetSubjectDN(lSubjectName)
        lCertificateGenerator.SetIssuerDN(lSubjectName)
        'Set valid time
        lCertificateGenerator.SetNotBefore(DateTime.UtcNow.Date)
        lCertificateGenerator.SetNotAfter(DateTime.UtcNow.Date.AddYears(100))
        'Generate key pair
        Dim lKeyGeneratorParameters As KeyGenerationParameters = New KeyGenerationParameters(lRandomGenerator, 2048)
        Dim lKeyPairGenerator As RsaKeyPairGenerator = New RsaKeyPairGenerator()
        lKeyPairGenerator.Init(lKeyGeneratorParameters)
        Dim lSubjectKeyPair As AsymmetricCipherKeyPair = lKeyPairGenerator.GenerateKeyPair()
        lCertificateGenerator.SetPublicKey(lSubjectKeyPair.Public)
        'Self-sign certificate
        Dim lIssuerKeyPair As AsymmetricCipherKeyPair = lSubjectKeyPair
        Dim lCertificate As Org.BouncyCastle.X509.X509Certificate = lCertificateGenerator.Generate(lIssuerKeyPair.Private, lRandomGenerator)
        'Create it as X509Certificate2
        Dim lSubjectFriendlyName As String = lCertificate.SubjectDN.ToString()
        Dim lCertificateEntry As New X509CertificateEntry(lCertificate)
        Dim lCertificateChain As X509CertificateEntry() = {lCertificateEntry}
        Dim lSubjectPrivateKeyEntry As New AsymmetricKeyEntry(lIssuerKeyPair.[Private])
        'Add friendly name
        Dim lPkcs12Store As New Pkcs12Store()
        lPkcs12Store.SetCertificateEntry(lSubjectFriendlyName, lCertificateEntry)
        lPkcs12Store.SetKeyEntry(lSubjectFriendlyName, lSubjectPrivateKeyEntry, lCertificateChain)
        'As X509Certificate2
        Using lStream As MemoryStream = New MemoryStream()
            lPkcs12Store.Save(lStream, "<pkcs12-password>".ToCharArray(), lRandomGenerator)
            ' The blob is loaded with the same password it was saved with. PersistKeySet keeps the
            ' private key in its key container after this object is released, so the copy added by
            ' mRegister still has a usable key.
            _Certificate = New X509Certificate2(lStream.ToArray(), "<pkcs12-password>", X509KeyStorageFlags.Exportable Or X509KeyStorageFlags.PersistKeySet)
        End Using
        Return _Certificate
    End Function

    ''' <summary>
    ''' OpenExistingOnly makes Open fail instead of creating the store when it does not exist.
    ''' </summary>
    Public Shared Sub mRegister(ByVal iCertificate As X509Certificate2)
        Dim lCertificateStore As New X509Store(CERT_STORE_NAME, CERT_STORE_LOCATION)
        lCertificateStore.Open(OpenFlags.ReadWrite Or OpenFlags.OpenExistingOnly)
        lCertificateStore.Add(iCertificate)
        lCertificateStore.Close()
    End Sub

    Public Shared Sub mBind(ByVal iCertificate As System.Security.Cryptography.X509Certificates.X509Certificate)
        Dim lResult As UInteger = ERROR_NONE
        Dim lCertificateHash As Byte() = Certificate.mGet().GetCertHash()
        'Initialize http api
        Dim lHttpApiVersion As New SHttpApiVersion() With {.HttpApiMajorVersion = 1, .HttpApiMinorVersion = 0}
        lResult = HttpInitialize(lHttpApiVersion, HTTP_INITIALIZE_CONFIG, IntPtr.Zero)
        If lResult = ERROR_NONE Then
            Dim lAddress As IPAddress = IPAddress.Parse("0.0.0.0")
            Dim lEndpoint As New IPEndPoint(lAddress, Memory.pSettings.pHostingPort)
            'Pin structures in memory 
            Dim lHashPointer As GCHandle = GCHandle.Alloc(lCertificateHash, GCHandleType.Pinned)
            Dim lSocketAddress As SocketAddress = lEndpoint.Serialize()
            ' Serialize yields the native sockaddr layout; for an IPv4 endpoint Size is 16, so
            ' indices 0 to 15 are copied into the pinned buffer.
            Dim lSocketAddressBuffer(lSocketAddress.Size - 1) As Byte
            Dim lSocketAddressPointer As GCHandle = GCHandle.Alloc(lSocketAddressBuffer, GCHandleType.Pinned)
            For lSocketAddressBufferIndex As Integer = 0 To (lSocketAddress.Size - 1)
                lSocketAddressBuffer(lSocketAddressBufferIndex) = lSocketAddress(lSocketAddressBufferIndex)
            Next
            'Declare ssl key params
            Dim lSslKeyDesc As New SHttpServiceConfigSslKey() With {.pIpPort = lSocketAddressPointer.AddrOfPinnedObject()}
            Dim lSslKeyParam As New SHttpServiceConfigSslParam() With _
                {
                .AppId = Guid.NewGuid(),
                .SslHashLength = lCertificateHash.Length,
                .pSslHash = lHashPointer.AddrOfPinnedObject(),
                .pSslCertStoreName = CERT_STORE_NAME.ToString(),
                .DefaultCertCheckMode = 0,
                .DefaultFlags = HTTP_SERVICE_CONFIG_SSL_FLAG_NEGOTIATE_CLIENT_CERT,
                .DefaultRevocationFreshnessTime = 0,
                .DefaultRevocationUrlRetrievalTimeout = 0
                }
            Dim lSslSetKeyDesc As New SHttpServiceConfigSslSet() With {.KeyDesc = lSslKeyDesc, .ParamDesc = lSslKeyParam}
            'Allocate unmanaged memory for setting ssl configuration
            Dim lSetSslKeyPointer As IntPtr = Marshal.AllocCoTaskMem(Marshal.SizeOf(GetType(SHttpServiceConfigSslSet)))
            Marshal.StructureToPtr(lSslSetKeyDesc, lSetSslKeyPointer, False)
            ' Set the ssl configuration
            lResult = HttpSetServiceConfiguration(IntPtr.Zero, SHttpServiceConfigId.HttpServiceConfigSSLCertInfo, lSetSslKeyPointer, Marshal.SizeOf(lSslSetKeyDesc), IntPtr.Zero)
            ' An existing binding on the same address and port is deleted and the set retried
            ' once; if the delete fails, its code stays in lResult and is thrown below.
            If lResult = ERROR_ALREADY_EXISTS Then
                lResult = HttpDeleteServiceConfiguration(IntPtr.Zero, SHttpServiceConfigId.HttpServiceConfigSSLCertInfo, lSetSslKeyPointer, Marshal.SizeOf(lSslSetKeyDesc), IntPtr.Zero)
                If lResult = ERROR_NONE Then
                    lResult = HttpSetServiceConfiguration(IntPtr.Zero, SHttpServiceConfigId.HttpServiceConfigSSLCertInfo, lSetSslKeyPointer, Marshal.SizeOf(lSslSetKeyDesc), IntPtr.Zero)
                End If
            End If
            ' Frees the unmanaged copies of the LPWStr fields made by StructureToPtr before the
            ' buffer itself is freed; skipping it would leak those strings.
            Marshal.DestroyStructure(lSetSslKeyPointer, GetType(SHttpServiceConfigSslSet))
            Marshal.FreeCoTaskMem(lSetSslKeyPointer)
            lHashPointer.Free()
            lSocketAddressPointer.Free()
            HttpTerminate(HTTP_INITIALIZE_CONFIG, IntPtr.Zero)
        End If
        If lResult <> ERROR_NONE Then
            Throw New Exception("Failed binding with error code '#" & lResult & "'")
        End If
    End Sub

    ''' <summary>
    ''' Reading PrivateKey can throw when the key exists but cannot be loaded; any such exception is
    ''' treated as having no private key.
    ''' </summary>
    Private Shared Function mHasPrivateKey(ByVal iCertificate As X509Certificate2) As Boolean
        Dim _HasPrivateKey As Boolean = False
        Try
            If iCertificate.PrivateKey IsNot Nothing Then
                _HasPrivateKey = True
            End If
        Catch ex As Exception
            'Ignore
        End Try
        Return _HasPrivateKey
    End Function

End Class
End Namespace
