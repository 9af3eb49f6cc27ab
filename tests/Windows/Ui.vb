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
            Dim lError As Exception = Nothing
            Using lDone As New ManualResetEventSlim()
                _work.Add(Sub()
                              Try
                                  iAction()
                              Catch ex As Exception
                                  lError = ex
                              Finally
                                  lDone.Set()
                              End Try
                          End Sub)
                lDone.Wait()
            End Using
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
