Imports ValteVio
Imports RenvoRa.NApplication

Namespace NWindows
Public Class About

#Region "Protected"

    ''' <summary>
    ''' Applies the translated texts first, then hands control to the base initialization.
    ''' </summary>
    Protected Overrides Sub mOnInit()
        'Labels
        mInitTranslation()

        MyBase.mOnInit()
    End Sub

    ''' <summary>
    ''' Refreshes the version labels on every load, then passes the previous form on to the base
    ''' handler.
    ''' </summary>
    Protected Overrides Sub mOnLoad(iPrevious As BRIGHT_Framework.NWindows.NForms.Form)
        'Labels
        mLoadVersion()
        
        MyBase.mOnLoad(iPrevious)
    End Sub

#End Region

#Region "EventHandlers"

    Private Sub hOnBack(sender As Object, e As EventArgs) Handles wBtnBack.Click
        ' The back button leaves this form by navigating to the Menu form.
        MyBase.mGoTo(Of Menu)()
    End Sub

#End Region

#Region "Private"

    ''' <summary>
    ''' Takes the header, label titles and back-button text from Language, and appends a colon to
    ''' each title label.
    ''' </summary>
    Private Sub mInitTranslation()
        'Form
        MyBase.pHeaderTitle = Language.GENERAL_ABOUT

        'Labels
        Me.wLblServerTitle.Text = Language.GENERAL_SERVER & ":"
        Me.wLblAgentTitle.Text = Language.GENERAL_AGENT & ":"

        'Buttons
        Me.wBtnBack.pText = Language.GENERAL_BACK
    End Sub

    ''' <summary>
    ''' Resets the server label before querying, so a version from an earlier load never remains
    ''' when no reply comes back.
    ''' </summary>
    Private Sub mLoadVersion()
        'Labels
        Me.wLblServerValue.Text = "-"

        'Initialize Agent
        Dim iService As PeltaTix.NCommunication.NService.AgentGetAbout_Response = Memory.pClient(False).mGetAbout
        ' When mGetAbout returns Nothing, the server label keeps the "-" placeholder.
        If iService IsNot Nothing Then
            Me.wLblServerValue.Text = iService.pVersion
        End If
        ' Read from this assembly each time the form loads, independent of the server reply.
        Me.wLblAgentValue.Text = Me.GetType.Assembly.GetName.Version.ToString()
    End Sub

#End Region

End Class
End Namespace
