Imports ValteVio

Namespace NWindows.NSettings
''' <summary>
''' This Form is displayed, when the General Settings are to be set
''' </summary>
Public Class General

    ''' <summary>
    ''' Called when the Form is initialized
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub mOnInit()
        ' Init translation
        mInitTranslation()

        ' The the base
        MyBase.mOnInit()
    End Sub

    ''' <summary>
    ''' Called when the Form is loaded
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub mOnLoad(ByVal iPrevious As BRIGHT_Framework.NWindows.NForms.Form)
        ' Load the Current Settings
        mLoadSettings()

        ' call the Base
        MyBase.mOnLoad(iPrevious)
    End Sub

    '##################################################################################################################################################################
    '   Navigation
    '##################################################################################################################################################################

    ''' <summary>
    ''' Called when the User clicks on Cancel
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub hOnCancel(ByVal sender As Object, ByVal e As EventArgs) Handles wBtnCancel.Click
        ' go back to the Settings Screen
        mGoTo(Of Settings)()
    End Sub

    ''' <summary>
    ''' Called when User clicks on Save
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub hOnSave(ByVal sender As Object, ByVal e As EventArgs) Handles wBtnSave.Click
        ' Save the Settings
        If Not NApplication.Memory.pClient(False).mSaveSettings(Me.wTxtPortValue.Text, Me.wChbSslValue.Checked, Me.wTxtToServerValue.Text, Me.wTxtToClientValue.Text, Me.wChbLoggingEnabled.Checked) Then
            ' inform the User
            MsgBox(Language.GENERAL_SAVING_FAILED, , Language.GENERAL_FAILED)
            ' Returning here keeps the form open with the entered values. NApplication.Settings is
            ' left as it was and the client is not refreshed, so the local port only changes after
            ' the service has accepted the save.
            Return
        End If

        ' add Setting to the Settings
        NApplication.Settings.pServerPort = Me.wTxtPortValue.Text

        ' refresh the Client
        Dim RefreshedClient = NApplication.Memory.pClient(True)

        ' go back to the Settings
        mGoTo(Of Settings)()
    End Sub

    '##################################################################################################################################################################
    '   Buttons
    '##################################################################################################################################################################

    ''' <summary>
    ''' Change the ToServer Directory
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub hOnServerDailog(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles wBtnToServerDialog.Click
        ' init a Picker
        Dim Picker As FolderBrowserDialog = New FolderBrowserDialog()

        ' load Current Path
        If System.IO.Directory.Exists(Me.wTxtToServerValue.Text) Then
            ' Only an existing folder is preset. Otherwise the dialog opens at its default
            ' location, and the stale path stays in the text box until a folder is picked, since
            ' Cancel leaves the text unchanged.
            Picker.SelectedPath = Me.wTxtToServerValue.Text
        End If

        ' show the Dialog
        If Picker.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' add path
            Me.wTxtToServerValue.Text = Picker.SelectedPath
        End If
    End Sub

    ''' <summary>
    ''' Change the ToClient Directory
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub hOnToClientDialog(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles wBtnToClientDialog.Click
        ' init a Picker
        Dim Picker As FolderBrowserDialog = New FolderBrowserDialog()

        ' load Current Path
        If System.IO.Directory.Exists(Me.wTxtToClientValue.Text) Then
            ' Same rule as the ToServer picker: a missing folder is not preset, and Cancel keeps
            ' the current text.
            Picker.SelectedPath = Me.wTxtToClientValue.Text
        End If

        ' show the Dialog
        If Picker.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' add path
            Me.wTxtToClientValue.Text = Picker.SelectedPath
        End If
    End Sub

    '##################################################################################################################################################################
    '   Translatable
    '##################################################################################################################################################################

    ''' <summary>
    ''' Translate the Form
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub mInitTranslation()
        ' set the header title
        pHeaderTitle = Language.GENERAL_SETTINGS & " > " & Language.GENERAL_GENERAL

        ' controls
        wGbxHosting.Text = Language.COMMUNICATION_HOSTING
        ' This runs from mOnInit before the base init, replacing the "$" placeholder texts set in
        ' the designer.
        wLblPortTitle.Text = Language.COMMUNICATION_SERVERPORT
        wLblSslTitle.Text = Language.GENERAL_SSL
        wLblSslCompatibility.Text = Language.BRIGHT_NET_SSLCOMPATIBILITY
        wGbxDirectories.Text = Language.GENERAL_DIRECTORIES
        wLblToServerTitle.Text = Language.COMMUNICATION_TOSERVER
        wLblToClientTitle.Text = Language.COMMUNICATION_TOCLIENT
        wGbxLogging.Text = Language.GENERAL_LOGGING
        wLblLoggingEnabled.Text = Language.GENERAL_ENABLED

        ' buttons
        wBtnCancel.pText = Language.GENERAL_CANCEL
        wBtnSave.pText = Language.GENERAL_SAVE
    End Sub

    '##################################################################################################################################################################
    '   Load Current Settings
    '##################################################################################################################################################################

    ''' <summary>
    ''' Get the Current Settings of the BRIGHT-Net-Server, set them inside the Form
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub mLoadSettings()
        ' get the current Settings
        Dim Settings As PeltaTix.NCommunication.NService.AgentGetSettings_Response = NApplication.Memory.pClient(False).mGetSettings()
        ' When the service returns no settings, the fields keep their designer defaults: empty
        ' text boxes and unchecked boxes. A Save from that state sends those empty values to
        ' mSaveSettings.
        If Settings Is Nothing Then
            Return
        End If

        ' set the current Settings
        Me.wTxtPortValue.Text = Settings.pHostingPort
        ' The port text box text is sent back to mSaveSettings as it stands, so whatever format is
        ' loaded here is the format Save sends.
        Me.wChbSslValue.Checked = Settings.pHostingSSL
        Me.wTxtToServerValue.Text = Settings.pDirectoryToServer
        Me.wTxtToClientValue.Text = Settings.pDirectoryToClient
        ' These five fields are the same five values that hOnSave passes to mSaveSettings. A new
        ' setting has to be added in both places, or it will load without being saved, or save
        ' without being loaded.
        Me.wChbLoggingEnabled.Checked = Settings.pLogEnabled
    End Sub

End Class
End Namespace
