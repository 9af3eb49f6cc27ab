' Owns the About, Monitor, Setup and IO service hosts, all built from the same Index, and starts
' or stops them as a group. mStart and mStop call one private wrapper per host in a fixed order.
' Each wrapper catches and logs its own exception and reports False, so a failing host does not
' keep the later ones from being tried. The combined result is True only when every host reported
' success.
Imports BRIGHT_Framework_Lib_Log
Imports BriroVia.NCompatibility.NVersion02

Namespace NCompatibility.NVersion02
    Public Class Server

#Region "Properties"
        Private ReadOnly _hostBasicAbout As NBasic.NAbout.Host
        Private ReadOnly _hostBasicMonitor As NBasic.NMonitor.Host
        Private ReadOnly _hostBasicSetup As NBasic.NSetup.Host
        Private ReadOnly _hostIO As NIO.Host
#End Region

#Region "New"
        Sub New(iIndex As Index)
            _hostBasicAbout = New NBasic.NAbout.Host(iIndex)
            _hostBasicMonitor = New NBasic.NMonitor.Host(iIndex)
            _hostBasicSetup = New NBasic.NSetup.Host(iIndex)
            _hostIO = New NIO.Host(iIndex)
        End Sub
#End Region

#Region "Methods"
        Function mStart() As Boolean
            Dim rValue As Boolean = True

            Try
                ' VB's And does not short-circuit, so every call below runs: if About returns
                ' False, rValue becomes False And the Monitor result, and Monitor is still
                ' started.
                rValue = rValue And mStartServiceBasicAbout()
                rValue = rValue And mStartServiceBasicMonitor()
                rValue = rValue And mStartServiceBasicSetup()
                rValue = rValue And mStartServiceIO()
            Catch ex As Exception
                ' Any exception that escapes a wrapper makes the whole start report False.
                rValue = False
                Log.mWrite(NEnums.EState.Failed, ex)
            End Try

            Return rValue
        End Function

        Function mStop() As Boolean
            Dim rValue As Boolean = True

            Try
                ' This uses the same non-short-circuit pattern as mStart, so a host that fails to
                ' stop does not keep the others from stopping.
                rValue = rValue And mStopServiceBasicAbout()
                rValue = rValue And mStopServiceBasicMonitor()
                rValue = rValue And mStopServiceBasicSetup()
                rValue = rValue And mStopServiceIO()
            Catch ex As Exception
                rValue = False
                Log.mWrite(NEnums.EState.Failed, ex)
            End Try

            Return rValue
        End Function

        Sub mRestart()
            ' Waits one second before stopping; the results of mStop and mStart are discarded, so
            ' a failed restart shows only in the log.
            Threading.Thread.Sleep(1000)
            mStop()
            mStart()
        End Sub

        Private Function mStartServiceBasicAbout() As Boolean
            ' Starts as False so that an exception leaves the result as failure; every wrapper
            ' below follows this pattern.
            Dim rValue As Boolean = False

            Try
                rValue = _hostBasicAbout.mStart()
            Catch ex As Exception
                Log.mWrite(NEnums.EState.Failed, ex)
            End Try


            Return rValue
        End Function

        Private Function mStartServiceBasicMonitor() As Boolean
            Dim rValue As Boolean = False

            Try
                rValue = _hostBasicMonitor.mStart()
                ' A False result without an exception gets this extra log entry; an exception goes
                ' to the Catch and gets only the generic entry.
                If Not rValue Then Log.mWrite(NEnums.EState.Failed, "/Basic/Monitor did not open (error above): it needs WSDualHttpBinding, which Mono does not implement; the other services run without it.")
            Catch ex As Exception
                Log.mWrite(NEnums.EState.Failed, ex)
            End Try

            Return rValue
        End Function

        Private Function mStartServiceBasicSetup() As Boolean
            Dim rValue As Boolean = False

            Try
                rValue = _hostBasicSetup.mStart()
            Catch ex As Exception
                Log.mWrite(NEnums.EState.Failed, ex)
            End Try

            Return rValue
        End Function

        Private Function mStartServiceIO() As Boolean
            Dim rValue As Boolean = False

            Try
                rValue = _hostIO.mStart()
            Catch ex As Exception
                Log.mWrite(NEnums.EState.Failed, ex)
            End Try

            Return rValue
        End Function

        Function mStopServiceBasicAbout() As Boolean
            Dim rValue As Boolean = False

            Try
                rValue = _hostBasicAbout.mStop()
            Catch ex As Exception
                Log.mWrite(NEnums.EState.Failed, ex)
            End Try

            Return rValue
        End Function

        Function mStopServiceBasicMonitor() As Boolean
            Dim rValue As Boolean = False

            Try
                rValue = _hostBasicMonitor.mStop()
            Catch ex As Exception
                Log.mWrite(NEnums.EState.Failed, ex)
            End Try

            Return rValue
        End Function

        Function mStopServiceBasicSetup() As Boolean
            Dim rValue As Boolean = False

            Try
                rValue = _hostBasicSetup.mStop()
            Catch ex As Exception
                Log.mWrite(NEnums.EState.Failed, ex)
            End Try

            Return rValue
        End Function

        Function mStopServiceIO() As Boolean
            Dim rValue As Boolean = False

            Try
                rValue = _hostIO.mStop()
            Catch ex As Exception
                Log.mWrite(NEnums.EState.Failed, ex)
            End Try

            Return rValue
        End Function
#End Region

    End Class
End Namespace
