' A login window that fills the server address and port boxes from the application settings and
' sets its translated texts at init. Login and Diagnostic both copy the typed address and port
' back into the settings before connecting or navigating. Cancel exits the application.
Imports BRIGHT_Framework.NWindows.NControls
Imports BRIGHT_Framework.NWindows.NForms
Imports ValteVio.Language
Imports RenvoRa.NApplication
Imports RenvoRa.NControls

Namespace NWindows
Public Class Login : Inherits Basic

    ''' <summary>
    ''' Both setup steps run before the base initialization, so the boxes and texts are already
    ''' filled when it runs.
    ''' </summary>
    Protected Overrides Sub mOnInit()
        mInitServer()
        mInitTranslation()
        MyBase.mOnInit()
    End Sub

    Private Sub hOnLogin(ByVal sender As Object, ByVal e As EventArgs) Handles wBtnLogin.Click
        NApplication.Settings.pServerAddress = wTxtAddressValue.Text
        NApplication.Settings.pServerPort = wTxtPortValue.Text
        ' If the connect call returns False, an error box is shown and this window stays open. Any
        ' other result moves on to Menu.
        If Memory.pClient.mConnect() = False Then
            MsgBox(COMMUNICATION_FAILED_CONNECTINGTOSERVER, MsgBoxStyle.Critical, GENERAL_FAILED)
        Else

            mGoTo(Of Menu)()
        End If
    End Sub
    Private Sub hOnCancel(ByVal sender As Object, ByVal e As EventArgs) Handles wBtnCancel.Click
        'Application Stop
        Handler.mExit()
    End Sub

    Private Sub hOnDiagnostic(ByVal iSender As Object, ByVal iEventArgs As EventArgs) Handles wBtnDiagnostic.Click
        ' The settings hold the typed values when Diagnostic opens, even without a login attempt.
        NApplication.Settings.pServerAddress = wTxtAddressValue.Text
        NApplication.Settings.pServerPort = wTxtPortValue.Text
        mGoTo(Of Diagnostic)()
    End Sub

    Private Sub mInitServer()
        'Server - Of Settings
        wTxtAddressValue.Text = NApplication.Settings.pServerAddress
        wTxtPortValue.Text = NApplication.Settings.pServerPort
    End Sub

    Private Sub mInitTranslation()
        Me.pHeaderTitle = GENERAL_LOGON
        wLblTitle.Text = GENERAL_LOGON
        wLblAddressPortTitle.Text = BRIGHT_NET_ADDRESS + " + " + BRIGHT_NET_PORT + ":"
        wBtnCancel.pText = GENERAL_CANCEL
        wBtnLogin.pText = GENERAL_LOGON
    End Sub

End Class
End Namespace
