Namespace NApplication
''' <summary>
''' The program's start. NWindows.Index is the first form created, so the framework's Handler takes
''' it as the main form; it shows Login, or Monitor when started with the argument /monitor.
''' </summary>
Public Class Program

    <STAThread()>
    Public Shared Sub Main()
        Policy.mInit()
        ' The windows call the server synchronously on the UI thread. Under Mono the HTTP client
        ' resumes on the current synchronization context, which would then wait on that blocked
        ' thread, so the UI thread gets none.
        System.Windows.Forms.WindowsFormsSynchronizationContext.AutoInstall = False
        System.Windows.Forms.Application.Run(New NWindows.Index())
    End Sub

End Class
End Namespace
