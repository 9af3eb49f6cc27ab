' Stand-in for ARSoft.Tools.Net's SPF validation (served only for .NET 6 and later): evaluates a
' domain's SPF record (RFC 7208 mechanisms all, ip4, ip6, a, mx, include, exists and the redirect
' modifier; ptr never matches) with the DNS answers of Dns.DnsClient.
Imports System.Net
Imports ARSoft.Tools.Net.Dns

Namespace Spf

  Public Enum SpfQualifier
    None
    Pass
    Fail
    SoftFail
    Neutral
    TempError
    PermError
  End Enum

  Public Class SpfValidator

    Public Function CheckHost(iIp As IPAddress, iDomain As String, iSender As String) As SpfQualifier
      Return mCheck(iIp, iDomain, iSender, 0)
    End Function

    Private Function mCheck(iIp As IPAddress, iDomain As String, iSender As String, iDepth As Integer) As SpfQualifier
      If iDepth > 10 Then Return SpfQualifier.PermError
      Dim lAnswer = Dns.DnsClient.Default.Resolve(iDomain, RecordType.Txt)
      If lAnswer Is Nothing Then Return SpfQualifier.TempError
      Dim lRecords = lAnswer.AnswerRecords.OfType(Of TxtRecord)().Select(Function(r) r.TextData).Where(Function(t) t.Equals("v=spf1", StringComparison.OrdinalIgnoreCase) OrElse t.StartsWith("v=spf1 ", StringComparison.OrdinalIgnoreCase)).ToList()
      If lRecords.Count = 0 Then Return SpfQualifier.None
      If lRecords.Count > 1 Then Return SpfQualifier.PermError

      Dim lRedirect As String = Nothing
      For Each lTerm In lRecords(0).Split({" "c}, StringSplitOptions.RemoveEmptyEntries).Skip(1)
        lTerm = mExpand(lTerm, iIp, iDomain, iSender)
        If lTerm.Contains("=") Then
          If lTerm.StartsWith("redirect=", StringComparison.OrdinalIgnoreCase) Then lRedirect = lTerm.Substring(9)
          Continue For
        End If
        Dim lQualifier As SpfQualifier = SpfQualifier.Pass
        Select Case lTerm(0)
          Case "+"c : lTerm = lTerm.Substring(1)
          Case "-"c : lQualifier = SpfQualifier.Fail : lTerm = lTerm.Substring(1)
          Case "~"c : lQualifier = SpfQualifier.SoftFail : lTerm = lTerm.Substring(1)
          Case "?"c : lQualifier = SpfQualifier.Neutral : lTerm = lTerm.Substring(1)
        End Select
        ' mechanism[:domain-or-address][/prefix]
        Dim lName As String = lTerm, lArgument As String = Nothing, lPrefix As String = Nothing
        Dim lSlash As Integer = lName.IndexOf("/"c)
        If lSlash >= 0 Then lPrefix = lName.Substring(lSlash + 1) : lName = lName.Substring(0, lSlash)
        Dim lColon As Integer = lName.IndexOf(":"c)
        If lColon >= 0 Then lArgument = lName.Substring(lColon + 1) : lName = lName.Substring(0, lColon)
        Dim lTarget As String = If(lArgument, iDomain)

        Dim lMatch As Boolean
        Select Case lName.ToLowerInvariant()
          Case "all"
            lMatch = True
          Case "ip4", "ip6"
            Dim lAddress As IPAddress = Nothing
            If lArgument Is Nothing OrElse Not IPAddress.TryParse(lArgument, lAddress) Then Return SpfQualifier.PermError
            lMatch = mInNetwork(iIp, lAddress, lPrefix)
          Case "a"
            Dim lAddresses = mAddresses(lTarget, iIp)
            If lAddresses Is Nothing Then Return SpfQualifier.TempError
            lMatch = lAddresses.Any(Function(a) mInNetwork(iIp, a, lPrefix))
          Case "mx"
            Dim lMx = Dns.DnsClient.Default.Resolve(lTarget, RecordType.Mx)
            If lMx Is Nothing Then Return SpfQualifier.TempError
            For Each lExchange In lMx.AnswerRecords.OfType(Of MxRecord)()
              Dim lAddresses = mAddresses(lExchange.ExchangeDomainName, iIp)
              If lAddresses IsNot Nothing AndAlso lAddresses.Any(Function(a) mInNetwork(iIp, a, lPrefix)) Then lMatch = True
            Next
          Case "exists"
            Dim lAddresses = Dns.DnsClient.Default.Resolve(lTarget, RecordType.A)
            If lAddresses Is Nothing Then Return SpfQualifier.TempError
            lMatch = lAddresses.AnswerRecords.Count > 0
          Case "include"
            Select Case mCheck(iIp, lTarget, iSender, iDepth + 1)
              Case SpfQualifier.Pass : lMatch = True
              Case SpfQualifier.TempError : Return SpfQualifier.TempError
              Case SpfQualifier.PermError, SpfQualifier.None : Return SpfQualifier.PermError
            End Select
          Case "ptr"
            ' ARSoft.Tools.Net resolves ptr through a reverse lookup of the address; here the term
            ' never matches, so a record that would pass only by ptr falls through to later terms
            ' or to Neutral.
            lMatch = False
          Case Else
            Return SpfQualifier.PermError
        End Select
        If lMatch Then Return lQualifier
      Next

      If lRedirect IsNot Nothing Then
        Dim lResult = mCheck(iIp, lRedirect, iSender, iDepth + 1)
        Return If(lResult = SpfQualifier.None, SpfQualifier.PermError, lResult)
      End If
      Return SpfQualifier.Neutral
    End Function

    ''' <summary>
    ''' The addresses of a host in the family of the address that is checked; Nothing on no answer.
    ''' </summary>
    Private Function mAddresses(iHost As String, iIp As IPAddress) As List(Of IPAddress)
      Dim lAnswer = Dns.DnsClient.Default.Resolve(iHost, If(iIp.AddressFamily = Sockets.AddressFamily.InterNetworkV6, RecordType.Aaaa, RecordType.A))
      If lAnswer Is Nothing Then Return Nothing
      Return lAnswer.AnswerRecords.OfType(Of ARecord)().Select(Function(r) r.Address).ToList()
    End Function

    ''' <summary>
    ''' Whether iIp lies in the network of iNetwork with the given prefix length (whole address without one).
    ''' </summary>
    Private Function mInNetwork(iIp As IPAddress, iNetwork As IPAddress, iPrefix As String) As Boolean
      If iIp.AddressFamily <> iNetwork.AddressFamily Then Return False
      Dim lIp As Byte() = iIp.GetAddressBytes(), lNetwork As Byte() = iNetwork.GetAddressBytes()
      Dim lBits As Integer = If(String.IsNullOrEmpty(iPrefix), lIp.Length * 8, Integer.Parse(iPrefix))
      For i = 0 To lIp.Length - 1
        Dim lMask As Integer = If(lBits >= 8, 255, If(lBits <= 0, 0, (255 << (8 - lBits)) And 255))
        If (lIp(i) And lMask) <> (lNetwork(i) And lMask) Then Return False
        lBits -= 8
      Next
      Return True
    End Function

    ''' <summary>
    ''' The plain macros: %{s} sender, %{l} its local part, %{o} and %{d} the domain, %{i} the address.
    ''' </summary>
    Private Function mExpand(iTerm As String, iIp As IPAddress, iDomain As String, iSender As String) As String
      ' Only these five macros and the escapes are replaced; forms with digits, r or delimiters,
      ' such as %{d2} or %{ir}, stay in the term as written, whereas ARSoft.Tools.Net expands the
      ' full macro syntax.
      If Not iTerm.Contains("%") Then Return iTerm
      Dim lAt As Integer = iSender.LastIndexOf("@"c)
      Return iTerm.Replace("%{s}", iSender).Replace("%{l}", If(lAt > 0, iSender.Substring(0, lAt), "postmaster")) _
        .Replace("%{o}", iSender.Substring(lAt + 1)).Replace("%{d}", iDomain).Replace("%{i}", iIp.ToString()) _
        .Replace("%%", "%").Replace("%_", " ").Replace("%-", "%20")
    End Function

  End Class

End Namespace
