' Detects whether a remote support tool is already running by three separate checks: processes
' named after the support executable or TeamViewer, top-level windows with those exact titles, and
' Windows services with those names in the Running state. pIsRunning runs all three checks. The
' process and window checks also raise and show any match they find, so a call has visible effects
' on screen. The process check reads each process owner through one WMI query per process. Any
' failure is logged as critical and becomes False or Nothing rather than an exception.
Imports System.Management
Imports System.ServiceProcess
Imports System.Security.Cryptography
Imports System.IO
Imports System.Text
Imports BRIGHT_Framework_Lib_Log
Imports BRIGHT_Framework.NTools.NSystem.Path

Namespace BRIGHT_Framework.NTools.NSystem
    Public Class Support

        ''' <summary>
        ''' Only the name without the extension, lowercased, is compared with process names, so the
        ''' ".exe" part takes no part in matching.
        ''' </summary>
        Private Const FN_BRIGHTSUPPORT As String = "BrightSupport.exe"
        ''' <summary>
        ''' Used as an exact window title for FindWindow and as an exact service name; it is not
        ''' used for process matching.
        ''' </summary>
        Private Const WN_BRIGHTSUPPORT As String = "Bright Support"
        Private Const WN_TEAMVIEWER As String = "TeamViewer"
        ''' <summary>
        ''' Passing Nothing as the class name lets any window class match, so only the title
        ''' decides; no match returns IntPtr.Zero.
        ''' </summary>
        Private Declare Function FindWindow Lib "user32" Alias "FindWindowA" (ByVal lpClassName As String, ByVal lpWindowName As String) As IntPtr
        Private Declare Function BringWindowToTop Lib "user32" Alias "BringWindowToTop" (ByVal lngHWnd As IntPtr) As Long
        Private Declare Function ShowWindow Lib "user32" Alias "ShowWindow" (ByVal hwnd As IntPtr, ByVal nCmdShow As Integer) As Long

#Region " Cryptography "

        ''' <summary>
        ''' Returns the file's MD5 digest as uppercase hex, or Nothing when the file does not exist
        ''' or reading fails, with the failure logged.
        ''' </summary>
        Private Shared Function mGetFileMd5(ByVal iPath As String) As String
            ' Calculates the MD5 hash of the given file.
            Dim vResult As String = Nothing

            Try
                If System.IO.File.Exists(iPath) Then
                    Dim vMd5 As MD5CryptoServiceProvider = New MD5CryptoServiceProvider()

                    Using fileStream As Stream = New FileStream(iPath, FileMode.Open, FileAccess.Read, FileShare.Read, 8192)
                        vMd5.ComputeHash(fileStream)
                    End Using

                    Dim hash() As Byte = vMd5.Hash
                    Dim buff As StringBuilder = New StringBuilder()
                    For Each hashByte As Byte In hash
                        ' X2 pads each byte to two uppercase digits, so byte 10 becomes 0A and a
                        ' 16-byte digest always gives 32 characters.
                        buff.Append(String.Format("{0:X2}", hashByte))
                    Next
                    vResult = buff.ToString()
                End If

            Catch vException As Exception
                Log.mWrite(NEnums.EState.Critical, vException)
            End Try

            Return vResult
        End Function

#End Region

        ''' <summary>
        ''' Returns True when a process of the current user, or a process whose owner can't be read,
        ''' matches either tool by name.
        ''' </summary>
        Private Shared Function mIsProcessRunning() As Boolean
            Dim vResult As Boolean = False

            Try
                Dim vProcesses As IList(Of Process) = New List(Of Process)
                ' Each process costs one WMI lookup in mGetProcessUserName, which makes this the
                ' slowest of the three checks.
                For Each vProcess As Process In Process.GetProcesses()
                    Dim vProcessUserName As String = Support.mGetProcessUserName(vProcess)
                    ' A Nothing owner means the lookup found nothing or failed; such processes are
                    ' kept, so a process of another user can still match.
                    If vProcessUserName Is Nothing OrElse vProcessUserName = Environment.UserName Then

                        vProcesses.Add(vProcess)
                    End If
                Next

                'Als eerste kijken of ProcessName vergelijkbaar is met WN_BRIGHTSUPPORT
                Dim vProcess_BrightSupport As Process = (From q In vProcesses Where q.ProcessName.ToLower() = System.IO.Path.GetFileNameWithoutExtension(FN_BRIGHTSUPPORT).ToLower() Select q).FirstOrDefault()
                If vProcess_BrightSupport IsNot Nothing Then
                    Support.BringWindowToTop(vProcess_BrightSupport.MainWindowHandle)
                    Support.ShowWindow(vProcess_BrightSupport.MainWindowHandle, 9)
                    vResult = True
                End If

                'Daarna kijken of ProcessName vergelijkbaar is met WN_TEAMVIEWER
                Dim vProcess_TeamViewer As Process = (From q In vProcesses Where q.ProcessName.ToLower() = WN_TEAMVIEWER.ToLower() Select q).FirstOrDefault()
                ' Checked even when the support tool already matched, so both windows can come
                ' forward while vResult simply stays True.
                If vProcess_TeamViewer IsNot Nothing Then
                    Support.BringWindowToTop(vProcess_TeamViewer.MainWindowHandle)
                    Support.ShowWindow(vProcess_TeamViewer.MainWindowHandle, 9)
                    vResult = True
                End If

            Catch vException As Exception
                Log.mWrite(NEnums.EState.Critical, vException)
            End Try

            Return vResult
        End Function

        ''' <summary>
        ''' Matches top-level windows by exact title only, whatever process or user owns them.
        ''' </summary>
        Private Shared Function mIsWindowRunning() As Boolean
            Dim vResult As Boolean = False

            Try
                Dim vWindowHandle_BrightSupport As IntPtr
                Dim vWindowHandle_TeamViewer As IntPtr

                'Als eerste kijken of WN_BRIGHTSUPPORT als Window bestaat
                vWindowHandle_BrightSupport = Support.FindWindow(Nothing, WN_BRIGHTSUPPORT)
                If vWindowHandle_BrightSupport <> IntPtr.Zero Then
                    Support.BringWindowToTop(vWindowHandle_BrightSupport)
                    Support.ShowWindow(vWindowHandle_BrightSupport, 9)
                    vResult = True
                End If

                'Daarna kijken of WN_TEAMVIEWER als Window bestaat
                vWindowHandle_TeamViewer = Support.FindWindow(Nothing, WN_TEAMVIEWER)
                If vWindowHandle_TeamViewer <> IntPtr.Zero Then
                    Support.BringWindowToTop(vWindowHandle_TeamViewer)
                    Support.ShowWindow(vWindowHandle_TeamViewer, 9)
                    vResult = True
                End If

            Catch vException As Exception
                Log.mWrite(NEnums.EState.Critical, vException)
            End Try

            Return vResult
        End Function


        ''' <summary>
        ''' Only reports state and touches no window; a matching service counts only while its
        ''' Status is Running.
        ''' </summary>
        Private Shared Function mIsServiceRunning() As Boolean
            Dim vResult As Boolean = False

            Try
                Dim vServices_BrightSupport() As ServiceController = ServiceController.GetServices()
                Dim vService_BrightSupport As ServiceController = (From q In vServices_BrightSupport Where q.ServiceName = WN_BRIGHTSUPPORT Select q).FirstOrDefault()
                If vService_BrightSupport IsNot Nothing Then
                    If vService_BrightSupport.Status = ServiceControllerStatus.Running Then
                        vResult = True
                    End If
                End If

                Dim vServices_TeamViewer() As ServiceController = ServiceController.GetServices()
                Dim vService_TeamViewer As ServiceController = (From q In vServices_TeamViewer Where q.ServiceName = WN_TEAMVIEWER Select q).FirstOrDefault()
                If vService_TeamViewer IsNot Nothing Then
                    If vService_TeamViewer.Status = ServiceControllerStatus.Running Then
                        vResult = True
                    End If
                End If

            Catch vException As Exception
                Log.mWrite(NEnums.EState.Critical, vException)
            End Try

            Return vResult
        End Function

        ''' <summary>
        ''' Queries WMI for the Win32_Process row with this process id and calls its GetOwner
        ''' method. The first out-argument receives the account name without the domain. Returns
        ''' Nothing when there is no row or the query or call throws.
        ''' </summary>
        Private Shared Function mGetProcessUserName(Process As Process) As String
            Dim vResult As String = Nothing
            Try
                'Opvragen ProcessUsername met 3 andere object
                Dim vObjectQuery As ObjectQuery = New ObjectQuery("SELECT * FROM Win32_Process WHERE ProcessID = '" & Process.Id & "'")
                Using vObjectSearcher As ManagementObjectSearcher = New ManagementObjectSearcher(vObjectQuery)
                    Using vObjectCollection As ManagementObjectCollection = vObjectSearcher.Get()

                        If vObjectCollection.Count <> 0 Then
                            For Each item As ManagementObject In vObjectCollection
                                Using item
                                    ' Declares two slots, indices 0 and 1, which GetOwner fills
                                    ' with user and domain.
                                    Dim vArgList(1) As String
                                    item.InvokeMethod("GetOwner", vArgList)
                                    vResult = vArgList(0)
                                End Using
                                ' A process id matches one row at most, so only the first item is
                                ' read.
                                Exit For
                            Next
                        End If
                    End Using
                End Using
            Catch vException As Exception
                Log.mWrite(NEnums.EState.Critical, vException)
            End Try

            Return vResult
        End Function

        ''' <summary>
        ''' Uses Or and not OrElse, so all three checks always run, and each check raises its
        ''' windows even after an earlier check has already returned True.
        ''' </summary>
        Public Shared ReadOnly Property pIsRunning() As Boolean
            Get
                Return mIsProcessRunning() Or
                    mIsWindowRunning() Or
                    mIsServiceRunning()
            End Get
        End Property

    End Class

End Namespace
