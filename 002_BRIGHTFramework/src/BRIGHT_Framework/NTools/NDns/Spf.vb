' Checks and reads Sender Policy Framework records through the ARSoft DNS library's default
' client. mValidSpf resolves a host to an IPv4 address and asks the SPF validator whether that
' address may send mail for the domain of an email address. It then maps the library's qualifier
' onto the framework's own result enum. mGetSpf returns the domain's SPF record text, falling back
' to TXT records when the SPF query yields nothing. Both methods log any exception and return a
' fallback value instead of throwing.
Imports ARSoft.Tools.Net
Imports ARSoft.Tools.Net.Dns
Imports ARSoft.Tools.Net.Spf

Namespace BRIGHT_Framework.NTools.NDns

#Region "Spf"

    Public Class Spf

#Region "Public Methods"

        ''' <summary>
        ''' The first IPv4 address of iHost is checked as the sending IP against the policy of the
        ''' address's domain, with the full address as sender.
        ''' </summary>
        Public Shared Function mValidSpf(iEmailAddress As String, iHost As String) As NEnums.ESpfResult
            Dim result As NEnums.ESpfResult

            Try
                Dim validator As New SpfValidator()
                Dim addresse = New System.Net.Mail.MailAddress(iEmailAddress)
                Dim re = DnsClient.Default.Resolve(iHost, RecordType.A)
                ' Only the first answer is used; each record is cast to ARecord, so an answer of
                ' another type throws and ends as Exception.
                Dim ipv4 As System.Net.IPAddress = re.AnswerRecords.Select(Function(m) (DirectCast(m, ARecord).Address)).FirstOrDefault()
                If Not ipv4 Is Nothing Then
                    Select Case validator.CheckHost(ipv4, addresse.Host, iEmailAddress)
                        Case SpfQualifier.None
                            result = NEnums.ESpfResult.None
                        Case SpfQualifier.Fail
                            result = NEnums.ESpfResult.Fail
                        Case SpfQualifier.Neutral
                            result = NEnums.ESpfResult.Neutral
                        Case SpfQualifier.Pass
                            result = NEnums.ESpfResult.Pass
                        Case SpfQualifier.SoftFail
                            result = NEnums.ESpfResult.SoftFail
                        ' PermError and TempError reuse the values for a thrown exception and for
                        ' a host with no address, so callers cannot tell them apart.
                        Case SpfQualifier.PermError
                            result = NEnums.ESpfResult.Exception
                        Case SpfQualifier.TempError
                            result = NEnums.ESpfResult.Unresolved
                    End Select
                End If

                ' Without an address there is nothing to check, so the result is Unresolved.
                If ipv4 Is Nothing Then
                    result = NEnums.ESpfResult.Unresolved
                End If
            Catch ex As Exception
                BRIGHT_Framework_Lib_Log.Log.mWrite(BRIGHT_Framework_Lib_Log.NEnums.EState.Exception, ex)
                result = NEnums.ESpfResult.Exception
            End Try

            Return result
        End Function

        Public Shared Function mGetSpf(iEmailAddress As String) As String
            Dim result As String
            Try
                Dim validator As New SpfValidator()
                Dim addresse = New System.Net.Mail.MailAddress(iEmailAddress)
                Dim re = DnsClient.Default.Resolve(addresse.Host, RecordType.Spf)
                result = String.Join(",", re.AnswerRecords.Select(Function(m) DirectCast(m, ARSoft.Tools.Net.Dns.SpfRecord).TextData).ToArray())
                ' An empty join means no SPF-type records; the fallback joins every TXT record of
                ' the domain with commas, not only SPF ones.
                If String.IsNullOrEmpty(result) Then
                    re = DnsClient.Default.Resolve(addresse.Host, RecordType.Txt)
                    result = String.Join(",", re.AnswerRecords.Select(Function(m) DirectCast(m, TxtRecord).TextData).ToArray())
                End If

            Catch ex As Exception
                BRIGHT_Framework_Lib_Log.Log.mWrite(BRIGHT_Framework_Lib_Log.NEnums.EState.Exception, ex)
                result = Nothing
            End Try

            Return result

        End Function

#End Region

    End Class

#End Region

End Namespace
