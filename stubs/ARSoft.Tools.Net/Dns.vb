' Stand-in for ARSoft.Tools.Net's DNS client (served only for .NET 6 and later): the members the
' framework calls. The queries go to the DnsClient package; the name server is the one given by the
' setting DNS_SERVER (environment, "address:port"), else the machine's own.
Imports System.Net

Namespace Dns

  Public Enum RecordType
    A = 1
    Mx = 15
    Txt = 16
    Aaaa = 28
    Spf = 99
  End Enum

  Public MustInherit Class DnsRecordBase
    Public Property Name As String
  End Class

  Public Class ARecord
    Inherits DnsRecordBase
    Public Property Address As IPAddress
  End Class

  Public Class AaaaRecord
    Inherits ARecord
  End Class

  Public Class MxRecord
    Inherits DnsRecordBase
    Public Property ExchangeDomainName As String
  End Class

  Public Class TxtRecord
    Inherits DnsRecordBase
    Public Property TextData As String
  End Class

  Public Class SpfRecord
    Inherits TxtRecord
  End Class

  Public Class DnsMessage
    Public Property AnswerRecords As New List(Of DnsRecordBase)
  End Class

  Public Class DnsClient
    Private Shared _default As DnsClient
    Private ReadOnly _lookup As Global.DnsClient.LookupClient

    Private Sub New(iLookup As Global.DnsClient.LookupClient)
      _lookup = iLookup
    End Sub

    Public Shared ReadOnly Property [Default] As DnsClient
      Get
        If _default Is Nothing Then
          Dim lServer As String = Environment.GetEnvironmentVariable("DNS_SERVER")
          Dim lOptions As Global.DnsClient.LookupClientOptions
          If String.IsNullOrEmpty(lServer) Then
            lOptions = New Global.DnsClient.LookupClientOptions()
          Else
            Dim lParts As String() = lServer.Split(":"c)
            lOptions = New Global.DnsClient.LookupClientOptions(New Global.DnsClient.NameServer(IPAddress.Parse(lParts(0)), If(lParts.Length > 1, Integer.Parse(lParts(1)), 53)))
          End If
          lOptions.UseCache = False
          lOptions.Timeout = TimeSpan.FromSeconds(2)
          _default = New DnsClient(New Global.DnsClient.LookupClient(lOptions))
        End If
        Return _default
      End Get
    End Property

    ''' <summary>
    ''' The answer records of the given type; Nothing when no server answers.
    ''' </summary>
    Public Function Resolve(iName As String, iType As RecordType) As DnsMessage
      Dim lResponse As Global.DnsClient.IDnsQueryResponse
      Try
        lResponse = _lookup.Query(iName, CType(iType, Global.DnsClient.QueryType))
      Catch ex As Global.DnsClient.DnsResponseException
        Return Nothing
      End Try
      Dim lMessage As New DnsMessage()
      For Each lRecord In lResponse.Answers
        Dim lName As String = lRecord.DomainName.Value.TrimEnd("."c)
        ' Answers of another type, such as a CNAME ahead of the requested records, are dropped
        ' here, so AnswerRecords holds only the asked type, unlike ARSoft.Tools.Net, whose answer
        ' section keeps every record the server sent.
        If CInt(lRecord.RecordType) <> CInt(iType) Then Continue For
        If TypeOf lRecord Is Global.DnsClient.Protocol.AaaaRecord Then
          lMessage.AnswerRecords.Add(New AaaaRecord With {.Name = lName, .Address = DirectCast(lRecord, Global.DnsClient.Protocol.AaaaRecord).Address})
        ElseIf TypeOf lRecord Is Global.DnsClient.Protocol.ARecord Then
          lMessage.AnswerRecords.Add(New ARecord With {.Name = lName, .Address = DirectCast(lRecord, Global.DnsClient.Protocol.ARecord).Address})
        ElseIf TypeOf lRecord Is Global.DnsClient.Protocol.MxRecord Then
          lMessage.AnswerRecords.Add(New MxRecord With {.Name = lName, .ExchangeDomainName = DirectCast(lRecord, Global.DnsClient.Protocol.MxRecord).Exchange.Value.TrimEnd("."c)})
        ElseIf TypeOf lRecord Is Global.DnsClient.Protocol.TxtRecord Then
          Dim lText As String = String.Concat(DirectCast(lRecord, Global.DnsClient.Protocol.TxtRecord).Text)
          lMessage.AnswerRecords.Add(If(iType = RecordType.Spf, New SpfRecord With {.Name = lName, .TextData = lText}, New TxtRecord With {.Name = lName, .TextData = lText}))
        End If
      Next
      Return lMessage
    End Function
  End Class

End Namespace
