' Stand-in for a NAWI scale on the network (the device can't be had here): listens on TCP and
' answers each "%p" it receives with STX, a status field (S), the gross, tare and net weights, all
' separated by spaces, then CR LF (e.g. STX "S 12.5 2.5 10.0" CR LF).
' Start: mono Scale.exe PORT GROSS TARE NET. A line "GROSS TARE NET" on standard input changes the weights.
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

Module Scale

    Private _weights As String = "0 0 0"

    Sub Main(ByVal iArgs As String())
        If iArgs.Length >= 4 Then _weights = String.Join(" ", iArgs, 1, 3)
        Dim lListener As New TcpListener(IPAddress.Loopback, CInt(iArgs(0)))
        lListener.Start()
        Dim lInput As New Thread(AddressOf mReadInput) With {.IsBackground = True}
        lInput.Start()
        Do
            Dim lClient As TcpClient = lListener.AcceptTcpClient()
            Dim lThread As New Thread(Sub() mServe(lClient)) With {.IsBackground = True}
            lThread.Start()
        Loop
    End Sub

    Private Sub mReadInput()
        Dim lLine As String = Console.ReadLine()
        Do While lLine IsNot Nothing
            If lLine.Trim.Length > 0 Then _weights = lLine.Trim
            lLine = Console.ReadLine()
        Loop
    End Sub

    Private Sub mServe(ByVal iClient As TcpClient)
        Using iClient
            Dim lStream As NetworkStream = iClient.GetStream()
            Dim lBuffer(255) As Byte
            Dim lPending As String = ""
            Try
                Dim lRead As Integer = lStream.Read(lBuffer, 0, lBuffer.Length)
                Do While lRead > 0
                    lPending &= Encoding.ASCII.GetString(lBuffer, 0, lRead)
                    Do While lPending.Contains("%p")
                        lPending = lPending.Substring(lPending.IndexOf("%p") + 2)
                        Dim lAnswer As Byte() = Encoding.ASCII.GetBytes(Chr(2) & "S " & _weights & vbCrLf)
                        lStream.Write(lAnswer, 0, lAnswer.Length)
                    Loop
                    lRead = lStream.Read(lBuffer, 0, lBuffer.Length)
                Loop
            Catch ex As IOException
                'The client went away.
            End Try
        End Using
    End Sub

End Module
