Imports System.ServiceProcess

''' <summary>
''' The service "BRIGHT-Net" that starts and stops the Server. Started with /console (or from an
''' interactive session) it runs the same start in the console until Enter or Ctrl+C.
''' </summary>
Public Class Service
    Inherits ServiceBase

    Public Sub New()
        ServiceName = "BRIGHT-Net"
    End Sub

    Public Shared Sub Main(iArguments As String())
        Dim lService As New Service
        If Environment.UserInteractive OrElse iArguments.Contains("/console") Then
            lService.OnStart(iArguments)
            AddHandler Console.CancelKeyPress, Sub(s, e) lService.OnStop()
            Console.WriteLine(lService.ServiceName & " running, press Enter to stop.")
            ' Without input to read (started in the background) it runs until the process is ended.
            If Console.ReadLine() Is Nothing Then Threading.Thread.Sleep(Threading.Timeout.Infinite)
            lService.OnStop()
        Else
            ServiceBase.Run(lService)
        End If
    End Sub

    Protected Overrides Sub OnStart(args As String())
        NApplication.Memory.pServer = New Server
        NApplication.Memory.pServer.mStart()
    End Sub

    Protected Overrides Sub OnStop()
        NApplication.Memory.pServer.mStop()
    End Sub

End Class
