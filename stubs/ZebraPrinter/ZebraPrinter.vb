' Stand-in for a Zebra label printer on the network (the device can't be had here): listens on TCP
' and appends each job it receives, up to and including the form feed that ends it, to a file.
' Start: mono ZebraPrinter.exe PORT FILE
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

Module ZebraPrinter

    Private _file As String
    Private ReadOnly _lock As New Object

    Sub Main(ByVal iArgs As String())
        _file = iArgs(1)
        Dim lListener As New TcpListener(IPAddress.Loopback, CInt(iArgs(0)))
        lListener.Start()
        Do
            Dim lClient As TcpClient = lListener.AcceptTcpClient()
            Dim lThread As New Thread(Sub() mServe(lClient)) With {.IsBackground = True}
            lThread.Start()
        Loop
    End Sub

    Private Sub mServe(ByVal iClient As TcpClient)
        Using iClient
            Dim lStream As NetworkStream = iClient.GetStream()
            Dim lJob As New List(Of Byte)
            Try
                Dim lByte As Integer = lStream.ReadByte()
                Do While lByte >= 0
                    lJob.Add(CByte(lByte))
                    If lByte = 12 Then
                        SyncLock _lock
                            Using lOut As New FileStream(_file, FileMode.Append)
                                lOut.Write(lJob.ToArray(), 0, lJob.Count)
                            End Using
                        End SyncLock
                        lJob.Clear()
                    End If
                    lByte = lStream.ReadByte()
                Loop
            Catch ex As IOException
                'The client went away; a job without its form feed is not printed.
            End Try
        End Using
    End Sub

End Module
