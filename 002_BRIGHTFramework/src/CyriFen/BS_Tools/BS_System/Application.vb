' Keeps process-wide application state in marker files under a States folder beside the executing
' assembly, and adds helpers to launch an external program and read the version. Running detection
' works by holding RUNNING.txt open exclusively. The getter tests whether another process already
' holds the file and creates it if it is missing. The setter with True then opens the file and
' keeps the stream in shared state until the setter with False closes it. Because the setter opens
' the file with FileMode.Open, the getter must be read first. Setting the shutdown action to NONE
' deletes SHUTDOWN.txt and also releases the running lock.
Imports BRIGHT_Framework_Lib_Log

Namespace BRIGHT_Framework.BS_Tools.BS_System
    Public Class Application
        Public Const NATIVE_ERROR_ALREADY_EXISTS = 183
        ''' <summary>
        ''' Stream held open while this process claims RUNNING.txt; other processes detect its
        ''' exclusive share mode as "running".
        ''' </summary>
        Private Shared _fileStream As IO.FileStream
        ''' <summary>
        ''' Cached version text; Nothing means it has not been computed yet.
        ''' </summary>
        Private Shared _version As String

#Region "Properties"
        Public Shared ReadOnly Property pCurrentFolder As String
            Get
                Return mGetCurrentFolder()
            End Get
        End Property

        Public Shared ReadOnly Property pApplicationStates As String
            Get
                Return mGetApplicationStates()
            End Get
        End Property

        Public Shared Property pApplicationRunning As Boolean
            Get
                Return mGetApplicationRunning()
            End Get
            Set(iState As Boolean)
                mSetApplicationRunning(iState)
            End Set
        End Property

        Public Shared Property pApplicationShutdown As EShutdownAction
            Get
                Return mGetApplicationShutdown()
            End Get
            Set(iState As EShutdownAction)
                mSetApplicationShutdown(iState)
            End Set
        End Property

        Public Shared ReadOnly Property pVersion As String
            Get
                Return mGetVersion()
            End Get
        End Property
#End Region

        ''' <summary>
        ''' Starts the executable with each argument quoted for the Windows command-line parser,
        ''' waits until it exits and returns its exit code. Backslashes before a quote are doubled
        ''' and the quote is escaped. Trailing backslashes are doubled so that they don't escape the
        ''' closing quote. For example, the arguments say "hi" and C:\dir\ become "say \"hi\""
        ''' "C:\dir\\" after a leading space.
        ''' </summary>
        Public Shared Function mRunExecutable(iExecutable As String, iArguments As String()) As Integer
            Dim arguments = " "
            For Each argument In iArguments
                arguments += """" & Text.RegularExpressions.Regex.Replace(Text.RegularExpressions.Regex.Replace(argument, "(\\*)""", "$1$1\"""), "(\\+)$", "$1$1") & """ "
            Next

            ' The exit code is read inside the Using block, before the Process object is disposed.
            Using proc = Process.Start(iExecutable, arguments)
                proc.WaitForExit()
                Return proc.ExitCode
            End Using
        End Function

        ''' <summary>
        ''' GetModuleFileName with a null module handle gives the full path of the current process
        ''' executable, limited here to the 255-character buffer.
        ''' </summary>
        Private Shared Function mGetCurrectExecutable() As String
            Dim sb As New Text.StringBuilder(255)
            GetModuleFileName(Nothing, sb, sb.Capacity)
            Return sb.ToString()
        End Function

        ''' <summary>
        ''' Converts the assembly's CodeBase URI to a local path, so the folder is the one this
        ''' assembly was loaded from. The trailing backslash lets callers append names directly,
        ''' e.g. C:\App\ plus States\.
        ''' </summary>
        Private Shared Function mGetCurrentFolder() As String
            Dim codebase As String = Reflection.Assembly.GetExecutingAssembly().GetName().CodeBase
            Dim path = IO.Path.GetDirectoryName(New Uri(codebase).LocalPath)

            Return path & "\"
        End Function

        ''' <summary>
        ''' Creates the folder on every access if it is missing. A creation failure is swallowed by
        ''' mCreateDirectoryIfNotExists and shows up later as a file error.
        ''' </summary>
        Private Shared Function mGetApplicationStates() As String
            Dim folder = pCurrentFolder & "States\"
            FileSystem.mCreateDirectoryIfNotExists(folder)
            Return folder
        End Function

        Private Shared Function mGetApplicationRunning() As Boolean
            Dim state = False
            Dim fileName = pApplicationStates & "RUNNING.txt"

            ' Opening with FileShare.None fails while another process holds its own lock on the
            ' file, and that failure is taken to mean the other process is still running.
            If IO.File.Exists(fileName) Then
                Try
                    Dim fileStream As New IO.FileStream(fileName, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.None)
                    ' The test stream is closed at once so this check does not itself keep the
                    ' lock.
                    fileStream.Close()
                Catch ex As Exception
                    state = True
                End Try
            End If

            ' Creates the file when it is absent, so that the setter can later open it with
            ' FileMode.Open.
            If Not IO.File.Exists(fileName) Then
                Dim file As New IO.StreamWriter(fileName)
                file.WriteLine("////////////////////\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\")
                file.WriteLine("//////////      RUNNING       \\\\\\\\\\\\\\\\\\\\")
                file.WriteLine("////////// CHECK FOR EXISTING \\\\\\\\\\\\\\\\\\\\")
                file.WriteLine("////////////////////\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\")
                file.WriteLine("")
                file.WriteLine("ProcesId=" & Process.GetCurrentProcess().Id)
                file.Flush()
                file.Close()
            End If

            Return state
        End Function

        Private Shared Sub mSetApplicationRunning(iState As Boolean)
            Dim fileName = pApplicationStates & "RUNNING.txt"

            ' Holds the exclusive stream until False is set or the process ends. If the file is
            ' missing or already locked, the failure is only logged and no stream is held.
            If iState Then
                Try
                    _fileStream = New IO.FileStream(fileName, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.None)
                Catch ex As Exception
                    Log.mWrite(NEnums.EState.Fout, "Failed creating mutex of '" & mGetCurrectExecutable() & "'.")
                End Try
            End If

            If Not iState Then
                Try
                    If _fileStream IsNot Nothing Then
                        _fileStream.Close()
                    End If
                Catch ex As Exception
                    Log.mWrite(NEnums.EState.Fout, "Failed releasing mutex of '" & mGetCurrectExecutable() & "'.")
                End Try
            End If
        End Sub

        ''' <summary>
        ''' A missing file means NONE. An existing file means NORMAL, unless its first line is
        ''' exactly "1", which means SILENT. mSetApplicationShutdown writes that line first only for
        ''' SILENT, so NORMAL reads back as NORMAL.
        ''' </summary>
        Private Shared Function mGetApplicationShutdown() As EShutdownAction
            Dim state = EShutdownAction.NONE
            Dim fileName = pApplicationStates & "SHUTDOWN.txt"

            If IO.File.Exists(fileName) Then
                state = EShutdownAction.NORMAL

                Dim file As New IO.StreamReader(fileName)
                If file.ReadLine() = "1" Then
                    state = EShutdownAction.SILENT
                End If
                file.Close()
            End If

            Return state
        End Function

        Private Shared Sub mSetApplicationShutdown(iState As EShutdownAction)
            Dim fileName = pApplicationStates & "SHUTDOWN.txt"

            ' An enum used as a Boolean is True for any non-zero member, so NORMAL and SILENT both
            ' rewrite the file and replace its earlier content. Only SILENT puts the "1" first
            ' line that the getter checks.
            If iState Then
                Dim file As New IO.StreamWriter(fileName)
                If iState = EShutdownAction.SILENT Then
                    file.WriteLine("1")
                End If
                file.WriteLine("////////////////////\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\")
                file.WriteLine("//////////      SHUTDOWN      \\\\\\\\\\\\\\\\\\\\")
                file.WriteLine("////////// CHECK FOR EXISTING \\\\\\\\\\\\\\\\\\\\")
                file.WriteLine("////////////////////\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\")
                file.Flush()
                file.Close()
            End If

            ' NONE removes the request and also releases the running lock through the property
            ' setter.
            If iState = EShutdownAction.NONE Then
                If IO.File.Exists(fileName) Then
                    IO.File.Delete(fileName)
                End If

                pApplicationRunning = False
            End If
        End Sub

        Private Shared Function mGetVersion() As String

            ' The result is computed once, and later calls return the cached value, including "-"
            ' after a failure. If neither attribute is found, _version stays Nothing and the
            ' lookup runs again on the next call.
            If _version Is Nothing Then
                Try

                    Dim assembly_name As String = System.AppDomain.CurrentDomain.FriendlyName
                    ' A .vshost.exe suffix is replaced by .exe so that the real executable is
                    ' loaded instead of the hosting process.
                    If assembly_name.EndsWith(".vshost.exe") Then
                        assembly_name = Mid(assembly_name, 1, assembly_name.Length - ".vshost.exe".Length) & ".exe"
                    End If

                    ' Find the name of the file that contains the current assembly
                    Dim iAssembly = System.Reflection.Assembly.LoadFrom(IO.Path.Combine(System.AppDomain.CurrentDomain.BaseDirectory, assembly_name))

                    ' ...and take InformationalVersion of AssemblyInformationalVersionAttribute
                    Dim attName As String = "System.Reflection.AssemblyInformationalVersionAttribute"
                    ' Note, cannot use info.GetCustomAttributes(typeof(AssemblyInformationalVersionAttribute), false), because it returns a list
                    ' of attributes of different logical type, but with the same actual type (type constructed by the CLR at runtime), 
                    ' so all of them are returned on the first list iteration.
                    Dim infoList = (From x In iAssembly.GetCustomAttributes(True) Where x.GetType().FullName = attName Select x).ToList()
                    If infoList.Count > 0 Then
                        _version = "v." & infoList.First().GetType().GetProperty("InformationalVersion").GetValue(infoList.First(), Nothing)?.ToString()
                    End If

                    ' ...and take Version of AssemblyFileVersionAttribute
                    attName = "System.Reflection.AssemblyFileVersionAttribute"
                    infoList = (From x In iAssembly.GetCustomAttributes(True) Where x.GetType().FullName = attName Select x).ToList()
                    If infoList.Count > 0 Then
                        _version = "v." & infoList.First().GetType().GetProperty("Version").GetValue(infoList.First(), Nothing)?.ToString()
                    End If

                Catch ex As Exception
                    ' Any failure, such as a file that can't be loaded or a missing property, is
                    ' cached as "-".
                    _version = "-"
                End Try
            End If

            Return _version
        End Function

#Region "Structuren"
        ''' <summary>
        ''' NONE must stay the zero member, because mSetApplicationShutdown tests the value as a
        ''' Boolean.
        ''' </summary>
        Public Enum EShutdownAction
            NONE
            NORMAL
            SILENT
        End Enum
#End Region

#Region "Kern"
        Public Declare Auto Function GetModuleFileName Lib "kernel32.dll" (ByVal hModule As IntPtr, ByVal lpFileName As System.Text.StringBuilder, ByVal nSize As Integer) As Integer
#End Region

    End Class
End Namespace
