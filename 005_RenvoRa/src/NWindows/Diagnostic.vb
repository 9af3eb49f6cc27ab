' Shows a diagnostic screen that reports whether the local service is running, whether the
' firewall allows the configured server port, and which of three server endpoint layouts answers.
' Initialization sets up policy and translated captions. Each load and every Refresh click then
' run the same five checks in the same order, and each check writes its own icon and label. The
' three version checks build the address from the configured server address and port and call
' mExists, which counts an endpoint as present only when its page mentions svcutil.exe.
Option Explicit On
Option Strict On

Imports System.IO
Imports System.Net
Imports BRIGHT_Framework.NWindows

Namespace NWindows
Partial Public Class Diagnostic
    Inherits NControls.Basic

    ''' <summary>
    ''' Policy setup and captions run before the base initialization is called.
    ''' </summary>
    Protected Overrides Sub mOnInit()
        Call mInitMain()
        Call mInitTranslation()

        MyBase.mOnInit()
    End Sub
    ''' <summary>
    ''' All checks run in turn before the base load, and each HTTP probe can wait up to 5000 ms for
    ''' a response, so up to six probes may delay the screen.
    ''' </summary>
    Protected Overrides Sub mOnLoad(iPrevious As BRIGHT_Framework.NWindows.NForms.Form)
        Call mLoadService()
        Call mLoadFirewall()
        Call mLoadVersion01()
        Call mLoadVersion02()
        Call mLoadVersion03()

        MyBase.mOnLoad(iPrevious)
    End Sub
    ''' <summary>
    ''' Back returns to the Login screen.
    ''' </summary>
    Private Sub hOnBack(sender As Object, e As EventArgs) Handles wBtnBack.Click
        mGoTo(Of Login)()
    End Sub
    ''' <summary>
    ''' Repeats the same checks as mOnLoad, without calling the base load.
    ''' </summary>
    Private Sub hOnRefresh(iSender As Object, iEventArgs As EventArgs) Handles wBtnRefresh.Click
        Call mLoadService()
        Call mLoadFirewall()
        Call mLoadVersion01()
        Call mLoadVersion02()
        Call mLoadVersion03()
    End Sub
    Private Sub mInitMain()
        NApplication.Policy.mInit()
    End Sub
    Private Sub mInitTranslation()
        pHeaderTitle = ValteVio.Language.GENERAL_DIAGNOSTIC
        wBtnBack.pText = ValteVio.Language.GENERAL_BACK
        wBtnRefresh.pText = ValteVio.Language.GENERAL_REFRESH
    End Sub
    Private Sub mLoadService()
        ' The nullable result gives three outcomes: Nothing means the service could not be found,
        ' False means it was found but is stopped, and True means it is running.
        Dim lIsRunning As Boolean? = NApplication.Service.mIsRunning(NApplication.Settings.pServiceName)
        If (lIsRunning Is Nothing) Then
            wImgServiceState.pImage = BRIGHT_Framework.NImages.Images.EImages.Remove
            wLblServiceState.Text = ValteVio.Language.COMMUNICATION_FAILED_SERVICENOTFOUND.Replace("[SERVICE]", "BRIGHT-Net")
        ElseIf Not (CBool(lIsRunning)) Then
            wImgServiceState.pImage = BRIGHT_Framework.NImages.Images.EImages.Remove
            wLblServiceState.Text = ValteVio.Language.COMMUNICATION_FAILED_SERVICENOTRUNNING.Replace("[SERVICE]", "BRIGHT-Net")
        Else
            wImgServiceState.pImage = BRIGHT_Framework.NImages.Images.EImages.Accept
            wLblServiceState.Text = ValteVio.Language.COMMUNICATION_OK_SERVICE
        End If
    End Sub
    Private Sub mLoadFirewall()
        ' The port setting is held as text: CInt converts it for the check, while the raw text
        ' fills the [PORT] placeholder below.
        Dim lIsOpen As Boolean? = NApplication.Firewall.mIsOpen(CInt(NApplication.Settings.pServerPort))
        If (lIsOpen Is Nothing) Then
            wImgFirewallState.pImage = BRIGHT_Framework.NImages.Images.EImages.Remove
            wLblFirewallState.Text = ValteVio.Language.COMMUNICATION_FAILED_FIREWALLNOTFOUND.Replace("[SERVICE]", "BRIGHT-Net")
        ElseIf Not (CBool(lIsOpen)) Then
            wImgFirewallState.pImage = BRIGHT_Framework.NImages.Images.EImages.Remove
            wLblFirewallState.Text = ValteVio.Language.COMMUNICATION_FAILED_FIREWALLPORTBLOCKED.Replace("[PORT]", NApplication.Settings.pServerPort)
        Else
            wImgFirewallState.pImage = BRIGHT_Framework.NImages.Images.EImages.Accept
            wLblFirewallState.Text = ValteVio.Language.COMMUNICATION_OK_FIREWALL
        End If
    End Sub
    ''' <summary>
    ''' Probes the /Service path. Plain HTTP is tried first, and HTTPS only when that fails, so a
    ''' server answering on both is reported as without SSL.
    ''' </summary>
    Private Sub mLoadVersion01()
        Try
            Dim lEndPoint As String = NApplication.Settings.pServerAddress & ":" & NApplication.Settings.pServerPort

            If mExists("http://" & lEndPoint & "/Service") Then
                wImgVersion01State.pImage = BRIGHT_Framework.NImages.Images.EImages.Accept
                wLblVersion01State.Text = "Version 01 running without SSL"
            ElseIf mExists("https://" & lEndPoint & "/Service") Then
                wImgVersion01State.pImage = BRIGHT_Framework.NImages.Images.EImages.Remove
                wLblVersion01State.Text = "Version 01 running with SSL"
            Else
                ' Throwing here sends the no-answer case into the same Catch that handles request
                ' errors, so both show the not-found text.
                Throw New Exception("Failed")
            End If
        Catch ex As Exception
            wImgVersion01State.pImage = BRIGHT_Framework.NImages.Images.EImages.Remove
            wLblVersion01State.Text = "Version 01 not found"
        End Try
    End Sub
    Private Sub mLoadVersion02()
        Try
            Dim lEndPoint As String = NApplication.Settings.pServerAddress & ":" & NApplication.Settings.pServerPort

            ' Same probe order as mLoadVersion01, but against the /IO path.
            If mExists("http://" & lEndPoint & "/IO") Then
                wImgVersion02State.pImage = BRIGHT_Framework.NImages.Images.EImages.Accept
                wLblVersion02State.Text = "Version 02 running without SSL"
            ElseIf mExists("https://" & lEndPoint & "/IO") Then
                wImgVersion02State.pImage = BRIGHT_Framework.NImages.Images.EImages.Remove
                wLblVersion02State.Text = "Version 02 running with SSL"
            Else
                Throw New Exception("Failed")
            End If
        Catch ex As Exception
            wImgVersion02State.pImage = BRIGHT_Framework.NImages.Images.EImages.Remove
            wLblVersion02State.Text = "Version 02 not found"
        End Try
    End Sub
    Private Sub mLoadVersion03()
        Try
            Dim lEndPoint As String = NApplication.Settings.pServerAddress & ":" & NApplication.Settings.pServerPort

            ' Probes the site root. Unlike the two older layouts, both schemes show the accept
            ' icon here.
            If mExists("http://" & lEndPoint & "/") Then
                wImgVersion03State.pImage = BRIGHT_Framework.NImages.Images.EImages.Accept
                wLblVersion03State.Text = "Version 03+ running without SSL"
            ElseIf mExists("https://" & lEndPoint & "/") Then
                wImgVersion03State.pImage = BRIGHT_Framework.NImages.Images.EImages.Accept
                wLblVersion03State.Text = "Version 03+ running with SSL"
            Else
                Throw New Exception("Failed")
            End If
        Catch ex As Exception
            wImgVersion03State.pImage = BRIGHT_Framework.NImages.Images.EImages.Remove
            wLblVersion03State.Text = "Version 03+ not found"
        End Try
    End Sub
    ''' <summary>
    ''' Returns True only when the URL answers and its body contains svcutil.exe. Any failure, such
    ''' as a timeout, a refused connection or an HTTP error status that GetResponse raises, is
    ''' swallowed and leaves the result False.
    ''' </summary>
    Private Function mExists(iUrl As String) As Boolean
        mExists = False

        Try
            Dim lRequest As HttpWebRequest = CType(WebRequest.Create(iUrl), HttpWebRequest)
            ' Limits the wait for GetResponse to 5000 ms; past that, the request fails and mExists
            ' returns False.
            lRequest.Timeout = 5000

            Dim lHttpWebRequest As HttpWebResponse = CType(lRequest.GetResponse(), HttpWebResponse)

            Dim lResponse As String = Nothing
            Using lStreamReader As New StreamReader(lHttpWebRequest.GetResponseStream())
                lResponse = lStreamReader.ReadToEnd()
            End Using

            If Not (lResponse Is Nothing) Then
                ' A successful response alone is not enough: the body must also contain this
                ' marker text.
                If (lResponse.Contains("svcutil.exe")) Then
                    mExists = True
                End If
            End If
        Catch ex As Exception
        End Try
    End Function
End Class
End Namespace
