' Lets the user keep the print templates held by the service client: a grid lists the stored
' templates, and a form takes a description and a template file path. Loading fills the grid and
' then empties the form. Save and delete each empty the form and reload the grid, and cancel only
' empties the form. Edit stores the picked row in _current, so the next save sends that row's guid
' with the new data. Every reset clears _current, so a save after a reset sends no guid.
Imports System.IO
Imports BRIGHT_Framework.NWindows.NControls
Imports BRIGHT_Framework.NWindows.NForms
Imports ValteVio.Language
Imports RenvoRa.NApplication
Imports PeltaTix.NCommunication.NService

Namespace NWindows.NSettings.NPrint
Public Class Template

#Region "Override Methods"

    Protected Overrides Sub mOnInit()
        'translation
        mInitTranslation()
        MyBase.mOnInit()
    End Sub

    Protected Overrides Sub mOnLoad(ByVal iPrevious As Form)
        ' The grid is filled before the base load runs, and the form is emptied afterwards so that
        ' editing starts with no template picked.
        mLoadTemplates()
        MyBase.mOnLoad(iPrevious)
        mReset()
    End Sub

#End Region

#Region "Events"
    Private Sub hOnTemplateFile(ByVal iSender As System.Object, ByVal iEventArgs As EventArgs) Handles wBtnTemplateFile.Click
        Dim vFileDialog As FileDialog = New OpenFileDialog()
        If vFileDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            wTxtTemplateValue.Text = vFileDialog.FileName
        End If
    End Sub


    Private Sub hOnCancel(ByVal sender As Object, ByVal e As EventArgs) Handles wBtnCancel.Click

        mReset()
    End Sub
    Private Sub hOnSave(ByVal sender As Object, ByVal e As EventArgs) Handles wBtnSave.Click
        ' Both fields must hold text. Or evaluates both sides here, which is harmless because each
        ' side is only a length check.
        If wTxtDescriptionValue.Text.Length = 0 Or wTxtTemplateValue.Text.Length = 0 Then
            MsgBox(PAGE_FAILED_EMPTY_FIELDS, MsgBoxStyle.Critical)
            Return
        End If
        ' The path must point to an existing file, because its bytes are read and sent, not the
        ' path itself.
        If Not File.Exists(wTxtTemplateValue.Text) Then
            MsgBox(FAILED_PRINT_TEMPLATENOTFOUND, MsgBoxStyle.Critical)
            Return
        End If
        ' The guid is Nothing unless Edit picked a template first.
        Dim vGuid As String = If(_current IsNot Nothing, _current.pGuid, Nothing)
        Dim vDescription As String = wTxtDescriptionValue.Text
        Dim vTemplate As Byte() = File.ReadAllBytes(wTxtTemplateValue.Text)
        ' On failure the form keeps its values, so the user can try again.
        If Not Memory.pClient(False).mSavePrintTemplate(vDescription, vTemplate, vGuid) Then
            MsgBox(GENERAL_SAVING_FAILED, MsgBoxStyle.Critical): Return
        End If
        'reset
        mReset()
        ' The grid is reloaded after the save so that it shows the change.
        mLoadTemplates()
    End Sub

    Private Sub hOnDelete(ByVal sender As Object, ByVal e As EventArgs) Handles wBtnDelete.Click
        If wDgrOverview.pSelected Is Nothing Then
            MsgBox(SETTINGS_ITEM_NOTFOUND, MsgBoxStyle.Critical)
            Return
        End If
        ' Any answer other than Yes leaves the template in place.
        If MsgBox(CONFIRM_ARE_YOU_SURE & "?", MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then
            Return
        End If
        Dim vSelected As AgentGetPrintTemplates_Response_PrintTemplate = wDgrOverview.pSelected
        If Not Memory.pClient(False).mDeletePrintTemplate(vSelected.pGuid) Then
            MsgBox(GENERAL_DELETING_FAILED, MsgBoxStyle.Critical)
            Return
        End If
        'reset
        mReset()
        mLoadTemplates()
    End Sub

    Private Sub hOnEdit(ByVal sender As Object, ByVal e As EventArgs) Handles wBtnEdit.Click
        If wDgrOverview.pSelected Is Nothing Then
            MsgBox(SETTINGS_ITEM_NOTFOUND, MsgBoxStyle.Critical)
            Return
        End If
        ' Only the description is copied. The template path stays empty, so the save check rejects
        ' the form until a file is chosen again.
        _current = wDgrOverview.pSelected
        wTxtDescriptionValue.Text = _current.pDescription
    End Sub

    Private Sub hOnBack(ByVal iSender As System.Object, ByVal iEventArgs As EventArgs) Handles wBtnBack.Click
        MyBase.mGoTo(Of Settings)()
    End Sub

#End Region

#Region "Methods"

    ''' <summary>
    ''' get translations for the controls from the translation files
    ''' </summary>
    Private Sub mInitTranslation()
        'groups
        wGbxAddEdit.Text = GENERAL_ADD
        wLblDescriptionTitle.Text = GENERAL_DESCRIPTION
        wLblTemplateTitle.Text = GENERAL_TEMPLATE
        wBtnCancel.Text = GENERAL_CANCEL
        wBtnSave.Text = GENERAL_SAVE
        wGbxOverview.Text = GENERAL_GROUP
        wBtnDelete.Text = GENERAL_DELETE
        wBtnEdit.Text = GENERAL_EDIT
        'Title
        pHeaderTitle = GENERAL_SETTINGS & " > " & GENERAL_TEMPLATES
        wBtnBack.Text = GENERAL_BACK
    End Sub

    Private Sub mLoadTemplates()
        'load templates
        Dim vTemplates = Memory.pClient(False).mGetPrintTemplates()
        ' The list is sorted by description with the default string comparison.
        vTemplates = (From vItem In vTemplates Order By vItem.pDescription Select vItem).ToList()

        'bind values to controls
        Dim vDataTableStyle As New DataGridTableStyle With _
            {
                .RowHeadersVisible = False,
                .MappingName = vTemplates.GetType.Name
            }

        ' The grid width, minus 50 pixels, is split into hundredths, and each of the two columns
        ' gets 50 of them. For example, a width of 650 gives (650 - 50) / 100 = 6, so each column
        ' is 300 pixels wide.
        Dim vColumnWidth As Decimal = (wDgrOverview.Width - 50) / 100

        'pDescription
        Dim vTextBoxColumn As New DataGridTextBoxColumn With _
            {
               .MappingName = NameOf(AgentGetPrintTemplates_Response_PrintTemplate.pDescription),
               .HeaderText = GENERAL_DESCRIPTION,
               .Width = Convert.ToInt32(vColumnWidth * 50),
               .ReadOnly = True
            }
        ' The cell text box is disabled and coloured like the selection, so cells cannot be edited
        ' in place.
        vTextBoxColumn.TextBox.Enabled = False
        vTextBoxColumn.TextBox.BackColor = wDgrOverview.SelectionBackColor
        vDataTableStyle.GridColumnStyles.Add(vTextBoxColumn)

        'pTemplate

        vTextBoxColumn = New DataGridTextBoxColumn With _
            {
                .MappingName = NameOf(AgentGetPrintTemplates_Response_PrintTemplate.pTemplate),
                .HeaderText = GENERAL_TEMPLATE,
                .Width = Convert.ToInt32(vColumnWidth * 50),
                .ReadOnly = True
            }
        vTextBoxColumn.TextBox.Enabled = False
        vTextBoxColumn.TextBox.BackColor = wDgrOverview.SelectionBackColor
        vDataTableStyle.GridColumnStyles.Add(vTextBoxColumn)
        'load data
        wDgrOverview.TableStyles.Clear()
        ' The old styles are cleared first, so this style is the only one that maps to the list's
        ' type name.
        wDgrOverview.TableStyles.Add(vDataTableStyle)
        ' Binding the sorted list shows its rows in description order.
        wDgrOverview.DataSource = vTemplates
    End Sub

    Private Sub mReset()
        wTxtDescriptionValue.Text = ""
        wTxtTemplateValue.Text = ""

        ' Clearing the picked template returns the form to adding a new template.
        _current = Nothing
    End Sub

#End Region

#Region "Attributes"

    ''' <summary>
    ''' This holds the template picked by Edit, and its guid goes to the next save. It is Nothing
    ''' after each reset.
    ''' </summary>
    Private _current As AgentGetPrintTemplates_Response_PrintTemplate

#End Region
End Class
End Namespace
