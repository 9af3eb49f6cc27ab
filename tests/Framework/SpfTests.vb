Imports BRIGHT_Framework.NTools.NDns
Imports BRIGHT_Framework.NTools.NDns.NEnums

Namespace Framework
    ''' <summary>
    ''' Runs dnsmasq on 127.0.0.1:5353 with the zone the tests ask for, and points DNS_SERVER at it.
    ''' </summary>
    Public Class LocalDns
        Implements IDisposable
        Private ReadOnly _process As Process

        ''' <summary>
        ''' DNS_SERVER is set before the process starts, so the tests' lookups go to this local
        ''' server on port 5353. With no upstream resolver and the test domain kept local, any name
        ''' not listed, such as nohost.test, fails to resolve.
        ''' </summary>
        Public Sub New()
            Environment.SetEnvironmentVariable("DNS_SERVER", "127.0.0.1:5353")
            _process = Process.Start(New ProcessStartInfo("dnsmasq", String.Join(" ",
                "-k -C /dev/null --pid-file --port=5353 --listen-address=127.0.0.1 --bind-interfaces --no-resolv --no-hosts --local=/test/",
                "--host-record=mail.example.test,127.0.0.2 --host-record=stranger.test,127.0.3.1",
                "--mx-host=example.test,mail.example.test,10",
                """--txt-record=example.test,v=spf1 mx ip4:127.0.1.0/24 -all"" ""--txt-record=other.test,v=spf1 include:example.test ~all""")) With {.UseShellExecute = False})
            ' A fixed half-second wait gives the server time to bind before the first query.
            Threading.Thread.Sleep(500)
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            ' Waiting for exit after the kill frees the port before anything else runs.
            _process.Kill()
            _process.WaitForExit()
        End Sub
    End Class

    Public Class SpfTests
        Implements IClassFixture(Of LocalDns)

        ''' <summary>
        ''' The fixture is built once for the class, and taking it here makes the DNS server run
        ''' before any test.
        ''' </summary>
        Public Sub New(iDns As LocalDns)
        End Sub

        <Fact>
        Public Sub ValidSpfWeighsTheSendingHostAgainstTheDomainsRecord()
            ' mail.example.test is the domain's MX host, so the record's mx term gives Pass.
            Assert.Equal(ESpfResult.Pass, Spf.mValidSpf("jan@example.test", "mail.example.test"))
            ' stranger.test is neither the MX host nor inside the record's ip4 range, so -all
            ' gives Fail.
            Assert.Equal(ESpfResult.Fail, Spf.mValidSpf("jan@example.test", "stranger.test"))
            ' other.test includes example.test, which does not match, so its own ~all gives
            ' SoftFail.
            Assert.Equal(ESpfResult.SoftFail, Spf.mValidSpf("jan@other.test", "stranger.test"))
            ' mail.example.test has no TXT record of its own.
            Assert.Equal(ESpfResult.None, Spf.mValidSpf("jan@mail.example.test", "stranger.test"))
            Assert.Equal(ESpfResult.Unresolved, Spf.mValidSpf("jan@example.test", "nohost.test"))
            ' Without an @ sign, no domain can be taken from the sender.
            Assert.Equal(ESpfResult.Exception, Spf.mValidSpf("no address", "mail.example.test"))
        End Sub

        <Fact>
        Public Sub GetSpfFallsBackToTxt()
            ' example.test has only a TXT record, and its full SPF text comes back unchanged.
            Assert.Equal("v=spf1 mx ip4:127.0.1.0/24 -all", Spf.mGetSpf("jan@example.test"))
            Assert.Equal("", Spf.mGetSpf("jan@nohost.test"))
        End Sub

    End Class
End Namespace
