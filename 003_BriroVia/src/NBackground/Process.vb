Imports System.Threading

Imports NFramework = BRIGHT_Framework_Lib_Log

Namespace NBackground
Public MustInherit Class Process
    Implements IDisposable

#Region "Attributes"

    Private _thread As Thread

    'State
    Private _running As Boolean
    Private _stopping As Boolean
    Private _available As Boolean? = Nothing

#End Region

#Region "Methods"

    ''' <summary>
    ''' Starts the process.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub mStart()

        If (Me._running) Then Return

        Me._running = True
        Me._stopping = False

        'start a thread
        Me._thread = New Thread(AddressOf Me.mLoop)
        Me._thread.IsBackground = True
        Me._thread.Priority = ThreadPriority.Highest
        Me._thread.Start()

    End Sub

    ''' <summary>
    ''' Stops the process.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub mStop()

        If (Not Me._running) Then Return

        Me._stopping = True

        'wait for the worker thread to leave its current execution
        If (Me._thread IsNot Nothing AndAlso Me._thread IsNot Thread.CurrentThread) Then
            ' A worker still blocked on its device is released by the cleanup below, which closes the connection.
            Me._thread.Join(TimeSpan.FromSeconds(1))
        End If

        Try

            'cleanup the logic done by this driver
            Me.mCleanup()

        Catch e As Exception

            NFramework.Log.mWrite(NFramework.NEnums.EState.Crashed, e)

        End Try


    End Sub

    ''' <summary>
    ''' Disposes resources related to the process.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Dispose() Implements IDisposable.Dispose

        Me.mStop()
        GC.SuppressFinalize(Me)

    End Sub

    ''' <summary>
    ''' Cleans up the process.
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overridable Sub mCleanup()
        'nothing to do
    End Sub

    ''' <summary>
    ''' Executes the process.
    ''' </summary>
    ''' <remarks></remarks>
    Protected MustOverride Sub mExecute()

    ''' <summary>
    ''' Defines the execution looping.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub mLoop()

        While (Not Me._stopping)

            Try

                Me.mExecute()

                Me._available = True

            Catch e As TimeoutException

                'no log
                Me._available = False

            Catch e As Exception

                If (Me._available Is Nothing OrElse Me._available.Value = True) Then
                    NFramework.Log.mWrite(NFramework.NEnums.EState.Crashed, e)
                End If

                Me._available = False

                Try

                    'cleanup the logic done by this driver
                    Me.mCleanup()

                Catch e2 As Exception

                End Try

            End Try

            Thread.Sleep(100)

        End While

        Me._running = False

    End Sub

#End Region

End Class

End Namespace
