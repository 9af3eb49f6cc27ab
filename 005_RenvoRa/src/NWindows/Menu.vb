' Sets up the main menu window. On init it fills the header and button texts from the Language
' strings, then runs the base initialisation. Each button click opens its matching window through
' mGoTo. The exit button asks for a Yes/No confirmation before it closes the program through the
' framework handler.
Imports ValteVio
Namespace NWindows
Partial Public Class Menu

#Region "Functions"

    ''' <summary>
    ''' The translated texts are assigned before MyBase.mOnInit runs, so the base initialisation
    ''' already sees the final header and button texts.
    ''' </summary>
    Protected Overrides Sub mOnInit()

        '// Translation
        mInitTranslation()

        '// Super
        MyBase.mOnInit()
    End Sub

#End Region

#Region "Events"

    ''' <summary>
    ''' The generic type argument alone picks the window to open; the Clients, Settings and About
    ''' handlers follow the same pattern.
    ''' </summary>
    Private Sub hOnMonitor(ByVal sender As Object,
                        ByVal e As EventArgs) Handles wBtnMonitor.Click

        '// Goto Monitor
        mGoTo(Of Monitor)()
    End Sub

    Private Sub hOnClients(ByVal sender As Object,
                        ByVal e As EventArgs) Handles wBtnClients.Click

        '// Goto Clients
        mGoTo(Of Clients)()
    End Sub

    Private Sub hOnSettings(ByVal sender As Object,
                        ByVal e As EventArgs) Handles wBtnSettings.Click

        '// Goto
        mGoTo(Of Settings)()
    End Sub

    Private Sub hOnAbout(ByVal sender As Object,
                        ByVal e As EventArgs) Handles wBtnAbout.Click

        '// Goto
        mGoTo(Of About)()
    End Sub

    ''' <summary>
    ''' Only a Yes answer exits; answering No leaves the menu open and unchanged.
    ''' </summary>
    Private Sub hOnExit(ByVal sender As Object,
                        ByVal e As EventArgs) Handles wBtnExit.Click

        '// Confirm
        If MsgBox(Language.CONFIRM_ARE_YOU_SURE, MsgBoxStyle.Question Or MsgBoxStyle.YesNo, Language.BRIGHT_GUI_CLOSE) _
            = MsgBoxResult.Yes Then

            '// Exit program
            BRIGHT_Framework.NWindows.NForms.Handler.mExit()
        End If
    End Sub

#End Region

#Region "Translation"

    ''' <summary>
    ''' A new menu button needs its own line here, or it keeps its designer text.
    ''' </summary>
    Private Sub mInitTranslation()
        '// Bottom
        pHeaderTitle = Language.GENERAL_MENU

        '// Buttons
        wBtnMonitor.pText = Language.GENERAL_MONITOR
        wBtnClients.pText = Language.GENERAL_CLIENTS
        wBtnSettings.pText = Language.GENERAL_SETTINGS
        wBtnAbout.pText = Language.GENERAL_ABOUT
        wBtnExit.pText = Language.GENERAL_EXIT
    End Sub

#End Region

End Class
End Namespace
