' A settings hub screen: on initialization it fills in the translated header title and button
' captions, then runs the base initialization. Each button's Click handler calls the inherited
' mGoTo with a fixed window type, either one of the settings sub-screens or the Menu window.
Namespace NWindows
Public Class Settings
    Inherits RenvoRa.NControls.Basic

#Region "override functions"
    ''' <summary>
    ''' Translation runs before the base initialization, so the header title and button texts are
    ''' already set when the base step runs.
    ''' </summary>
    Protected Overrides Sub mOnInit()
        Call mInitTranslation()

        Call MyBase.mOnInit()
    End Sub
#End Region

#Region "events"
    ''' <summary>
    ''' Back always opens the Menu window by type, not whatever screen was shown before this one.
    ''' </summary>
    Private Sub hOnBack(ByVal iSender As Object, ByVal iEventArgs As System.EventArgs) Handles wBtnBack.Click
        Call Me.mGoTo(Of RenvoRa.NWindows.Menu)()
    End Sub
    ''' <summary>
    ''' Each handler names its target only as a generic type argument to mGoTo.
    ''' </summary>
    Private Sub hOnGeneral(ByVal iSender As Object, ByVal iEventArgs As System.EventArgs) Handles wBtnGeneral.Click
        Call Me.mGoTo(Of RenvoRa.NWindows.NSettings.General)()
    End Sub
    Private Sub hOnPrintDevice(ByVal iSender As Object, ByVal iEventArgs As System.EventArgs) Handles wBtnPrintDevice.Click
        Call Me.mGoTo(Of RenvoRa.NWindows.NSettings.NPrint.Device)()
    End Sub
    Private Sub hOnPrintTemplate(ByVal iSender As Object, ByVal iEventArgs As System.EventArgs) Handles wBtnPrintTemplate.Click
        Call Me.mGoTo(Of RenvoRa.NWindows.NSettings.NPrint.Template)()
    End Sub
    Private Sub hOnWeighDevice(ByVal iSender As Object, ByVal iEventArgs As System.EventArgs) Handles wBtnWeighDevice.Click
        Call Me.mGoTo(Of RenvoRa.NWindows.NSettings.NWeigh.Device)()
    End Sub
    Private Sub hOnDatabases(ByVal iSender As Object, ByVal iEventArgs As System.EventArgs) Handles wBtnDatabases.Click
        Call Me.mGoTo(Of RenvoRa.NWindows.NSettings.Databases)()
    End Sub
#End Region

#Region "private methods"
    ''' <summary>
    ''' Every caption comes from ValteVio.Language. The header goes through the inherited
    ''' pHeaderTitle property instead of a control on this screen.
    ''' </summary>
    Private Sub mInitTranslation()
        Me.pHeaderTitle = ValteVio.Language.GENERAL_SETTINGS

        wBtnBack.Text = ValteVio.Language.GENERAL_BACK
        wBtnGeneral.Text = ValteVio.Language.GENERAL_GENERAL
        wBtnPrintDevice.Text = ValteVio.Language.GENERAL_PRINTERS
        wBtnPrintTemplate.Text = ValteVio.Language.GENERAL_TEMPLATES
        wBtnWeighDevice.Text = ValteVio.Language.GENERAL_SCALES
        wBtnDatabases.Text = ValteVio.Language.GENERAL_DATABASE
    End Sub
#End Region

End Class
End Namespace
