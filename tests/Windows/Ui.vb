Imports System.Collections.Concurrent
Imports System.Threading
Imports System.Windows.Forms
Imports BRIGHT_Framework.NWindows

Namespace WinForms
    ''' <summary>
    ''' Runs every Windows Forms test on one thread, as a program's own UI thread would be, and
    ''' hands failures back to the test. Under Mono a display is needed (.ci/run starts Xvfb).
    ''' </summary>
    Friend Module Ui
        Private ReadOnly _work As New BlockingCollection(Of Action)
        Private _thread As Thread
        ''' <summary>The work of a test that ran out of time, while it still holds the UI thread.</summary>
        Private _held As ManualResetEventSlim

        Sub Run(iAction As Action)
            SyncLock _work
                If _thread Is Nothing Then
                    _thread = New Thread(Sub()
                                             For Each lAction In _work.GetConsumingEnumerable()
                                                 lAction()
                                             Next
                                         End Sub) With {.IsBackground = True}
                    _thread.SetApartmentState(ApartmentState.STA)
                    _thread.Start()
                End If
            End SyncLock
            If _held IsNot Nothing AndAlso Not _held.IsSet Then Throw New TimeoutException("The UI thread is still held by a test that ran out of time")
            Dim lError As Exception = Nothing
            Dim lDone As New ManualResetEventSlim(), lLate As Boolean = False
            _work.Add(Sub()
                          ' Once the time is up, the windows still open (a dialog nobody answers among them)
                          ' are closed from the message loop, so the work ends and the test fails instead of holding the run.
                          Dim lGuard As New Windows.Forms.Timer With {.Interval = 1000}
                          AddHandler lGuard.Tick, Sub() If lLate Then Application.OpenForms.Cast(Of Form).ToList.ForEach(Sub(q) q.Close())
                          lGuard.Start()
                          Try
                              iAction()
                          Catch ex As Exception
                              lError = ex
                          Finally
                              lGuard.Dispose()
                              lDone.Set()
                          End Try
                      End Sub)
            If Not lDone.Wait(TimeSpan.FromMinutes(3)) Then
                lLate = True
                If Not lDone.Wait(TimeSpan.FromMinutes(1)) Then _held = lDone
                Throw New TimeoutException("The test's window work did not end within 3 minutes")
            End If
            If lError IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(lError).Throw()
        End Sub

        ''' <summary>Lets the message loop run for a while.</summary>
        Sub Pump(iMilliseconds As Integer)
            Dim lUntil As Date = Date.Now.AddMilliseconds(iMilliseconds)
            While Date.Now < lUntil
                Application.DoEvents()
                Thread.Sleep(10)
            End While
        End Sub

        ''' <summary>Runs iAction once from the message loop, also inside a modal dialog.</summary>
        Sub Later(iMilliseconds As Integer, iAction As Action)
            Dim lTimer As New Windows.Forms.Timer With {.Interval = iMilliseconds}
            AddHandler lTimer.Tick, Sub()
                                        lTimer.Stop()
                                        iAction()
                                    End Sub
            lTimer.Start()
        End Sub

        Function Find(Of GControl As Control)(iParent As Control, iName As String) As GControl
            Return CType(iParent.Controls.Find(iName, True)(0), GControl)
        End Function

        ''' <summary>The keyboard is one instance for the program, so it outlives the form.</summary>
        Sub Close(iHost As Host)
            iHost.Controls.Remove(NControls.Keyboard.mInstance())
            iHost.Dispose()
        End Sub

        Function NewHost() As Host
            Dim lHost As New Host()
            lHost.Show()
            Pump(200)
            Return lHost
        End Function
    End Module

    ''' <summary>A program's window, built on the framework's form.</summary>
    Public Class Host
        Inherits NForms.Form

        Public Sub New()
            ClientSize = New Drawing.Size(240, 320)
            StartPosition = FormStartPosition.Manual
        End Sub
    End Class
End Namespace
