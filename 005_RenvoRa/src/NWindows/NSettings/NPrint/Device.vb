' Keeps the client's list of print devices on a settings screen, where the user can add, edit and
' delete entries. On open, the code list is filled from the EPrintDevice enum and the devices are
' loaded into a grid sorted by description. The _current field links the buttons: Edit copies the
' selected row into the input fields and remembers it, Save sends its guid to the client, and
' Reset clears both the fields and _current. After each successful save or delete the form resets
' and then reloads the grid from the client. Back and Test only switch to other screens.
Imports BRIGHT_Framework.NWindows.NControls
Imports BRIGHT_Framework.NWindows.NForms
Imports ValteVio.Language
Imports PeltaTix.NCommunication.NService

Namespace NWindows.NSettings.NPrint
Public Class Device

    ''' <summary>
    ''' Pairs the name shown in the code combobox with its enum value; ToString returns the text, so
    ''' the combobox shows names while pValue holds the value used for saving and for matching on
    ''' edit.
    ''' </summary>
    Public Class ComboboxItem

        Private _text As String
        Private _value As Object

        Public Sub New(ByVal iText As String, ByVal iValue As Object)
            _text = iText
            _value = iValue
        End Sub

        Public Overrides Function ToString() As String
            Return _text
        End Function

        ' Properties.
        Public Property pText As String
            Get
                Return _text
            End Get
            Set(value As String)
                _text = value
            End Set
        End Property

        Public Property pValue As Object
            Get
                Return _value
            End Get
            Set(value As Object)
                _value = value
            End Set
        End Property

    End Class

#Region "Private - Members - General"

    ''' <summary>
    ''' The device being edited; Nothing means the next Save creates a new device rather than
    ''' updating one.
    ''' </summary>
    Private _current As AgentGetPrintDevices_Response_PrintDevice

#End Region

#Region "Protected - Event - (Built-In)"

    Protected Overrides Sub mOnInit()
        mInitBrightCode()
        mInitTranslation()

        MyBase.mOnInit()
    End Sub

    ''' <summary>
    ''' Devices are loaded before the base load runs, and mReset follows it, so the screen opens in
    ''' add mode with empty fields.
    ''' </summary>
    Protected Overrides Sub mOnLoad(ByVal iPrevious As BRIGHT_Framework.NWindows.NForms.Form)
        mLoadDevices()

        MyBase.mOnLoad(iPrevious)

        mReset()
    End Sub

#End Region

#Region "Private - Event - (Controls)"

    ''' <summary>
    ''' Only clears the fields and drops _current; the grid is left as it was.
    ''' </summary>
    Private Sub hOnCancel(sender As Object, e As EventArgs) Handles wBtnCancel.Click
        mReset()
    End Sub

    Private Sub hOnSave(sender As Object, e As EventArgs) Handles wBtnSave.Click
        ' Check parameters.
        If wTxtDescriptionValue.Text.Length = 0 Or wTxtAddressValue.Text.Length = 0 Or wTxtPortValue.Text.Length = 0 Or wCbbBrightCodeValue.SelectedItem Is Nothing Then
            MsgBox(PAGE_FAILED_EMPTY_FIELDS, MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly)
            Exit Sub
        End If
        ' The parsed value is discarded; the check only ensures the text fits an Integer, so
        ' "9100" passes while "91x" or "99999999999" show the invalid-value message.
        If Not Integer.TryParse(wTxtPortValue.Text, Nothing) Then
            MsgBox(GENERAL_INVALID_VALUE, MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly)
            Exit Sub
        End If

        ' Parse parameters.
        Dim lGuid = If(_current Is Nothing, Nothing, _current.pGuid)
        ' The guid taken above stays Nothing unless Edit set _current, so the same client call
        ' both adds and updates.
        Dim lDescription = wTxtDescriptionValue.Text
        Dim lAddress = wTxtAddressValue.Text
        Dim lPort = CInt(wTxtPortValue.Text)
        ' The item holds a boxed enum value from Enum.GetValues; CInt unboxes it to its number,
        ' which is cast back to EPrintDevice.
        Dim lBrightCode = CType(CInt((CType(wCbbBrightCodeValue.SelectedItem, ComboboxItem).pValue)), EPrintDevice)

        ' Save device.
        If Not NApplication.Memory.pClient.mSavePrintDevice(lDescription, lAddress, lPort, lBrightCode, lGuid) Then
            ' On failure the fields and _current are kept, so the user can correct them and save
            ' again.
            MsgBox(GENERAL_SAVING_FAILED, MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly)
            Exit Sub
        End If

        ' Reset and refresh.
        mReset()
        ' Reset runs before the reload, so after an edit is saved the next Save creates a new
        ' device.
        mLoadDevices()
    End Sub

    Private Sub hOnDelete(sender As Object, e As EventArgs) Handles wBtnDelete.Click
        If wDgrOverview.pSelected Is Nothing Then
            MsgBox(SETTINGS_ITEM_NOTFOUND, MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly)
            Exit Sub
        End If
        If MsgBox(CONFIRM_ARE_YOU_SURE + "?", MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then Exit Sub

        ' The cast relies on the grid being bound to the device list set up in mLoadDevices.
        Dim lSelected = CType(wDgrOverview.pSelected, AgentGetPrintDevices_Response_PrintDevice)

        If Not NApplication.Memory.pClient.mDeletePrintDevice(lSelected.pGuid) Then
            MsgBox(GENERAL_DELETING_FAILED, MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly)
            Exit Sub
        End If

        ' Reset and refresh.
        mReset()
        mLoadDevices()
    End Sub

    Private Sub hOnEdit(sender As Object, e As EventArgs) Handles wBtnEdit.Click
        If wDgrOverview.pSelected Is Nothing Then
            MsgBox(SETTINGS_ITEM_NOTFOUND, MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly)
            Exit Sub
        End If

        ' Selecting a row alone does nothing; only Edit makes it current for the next Save.
        _current = CType(wDgrOverview.pSelected, AgentGetPrintDevices_Response_PrintDevice)

        wTxtDescriptionValue.Text = _current.pDescription
        wTxtAddressValue.Text = _current.pAddress
        wTxtPortValue.Text = _current.pPort

        ' Compares each item's boxed value with the device's code; if none match, FirstOrDefault
        ' returns Nothing and the selection is cleared.
        wCbbBrightCodeValue.SelectedItem =
            (From item As ComboboxItem In wCbbBrightCodeValue.Items
             Where item.pValue = _current.pBrightCode
             Select item).FirstOrDefault
    End Sub

#End Region

#Region "Private - Navigate"

    Private Sub hOnBack(iSender As Object, iEventArgs As EventArgs) Handles wBtnBack.Click
        Me.mGoTo(Of Settings)()
    End Sub

    Private Sub hOnTest(iSender As Object, iEventArgs As EventArgs) Handles wBtnTest.Click
        Me.mGoTo(Of Test)()
    End Sub

#End Region

#Region "Private - Functions - General"

    ''' <summary>
    ''' GetNames and GetValues return entries in the same order, so index i pairs each name with its
    ''' own value.
    ''' </summary>
    Private Sub mInitBrightCode()
        ' Get values.
        Dim tValueNames() As String = [Enum].GetNames(GetType(EPrintDevice))
        Dim tValues = [Enum].GetValues(GetType(EPrintDevice))

        ' Loop values.
        For i = 0 To tValueNames.Length - 1
            wCbbBrightCodeValue.Items.Add(New ComboboxItem(tValueNames(i), tValues(i)))
        Next
    End Sub

    Private Sub mInitTranslation()
        ' Add.
        wGbxAddEdit.Text = GENERAL_ADD
        wLblDescriptionTitle.Text = GENERAL_DESCRIPTION + ":"
        wLblAddressPortTitle.Text = BRIGHT_NET_ADDRESS + "/" + BRIGHT_NET_PORT + ":"
        wLblBrightCodeTitle.Text = GENERAL_BRIGHTCODE + ":"
        wBtnCancel.Text = GENERAL_CANCEL
        wBtnSave.Text = GENERAL_SAVE

        ' Overview.
        wGbxOverview.Text = GENERAL_GROUP
        wBtnDelete.Text = GENERAL_DELETE
        wBtnEdit.Text = GENERAL_EDIT

        ' Header.
        pHeaderTitle = GENERAL_SETTINGS + " > " + GENERAL_PRINTERS

        ' Navigation.
        wBtnBack.Text = GENERAL_BACK
        wBtnTest.Text = GENERAL_TEST
    End Sub

    ''' <summary>
    ''' Rebuilds the table style and rebinds the grid on every call, which is how save and delete
    ''' refresh the overview.
    ''' </summary>
    Private Sub mLoadDevices()
        ' Request devices.
        Dim tDevices = NApplication.Memory.pClient.mGetPrintDevices()

        ' Sort on description.
        tDevices = (From tDevice In tDevices Order By tDevice.pDescription Select tDevice).ToList

        ' Init grid.
        Dim tStyle As New DataGridTableStyle
        tStyle.RowHeadersVisible = False
        ' The style's MappingName must equal the bound list's type name, or the grid will not
        ' apply these columns.
        tStyle.MappingName = tDevices.GetType.Name
        ' The width less a 50 pixel margin is split into hundredths, and the columns take 50, 30
        ' and 20 of them; a 450 pixel grid gives 4 per hundredth, so 200, 120 and 80 pixels.
        Dim tColumnWidth As Decimal = (wDgrOverview.Width - 50) / 100

        Dim tDescriptionWidth = CInt(tColumnWidth * 50)
        Dim tDescriptionStyle As New DataGridTextBoxColumn
        tDescriptionStyle.MappingName = "pDescription"
        tDescriptionStyle.HeaderText = GENERAL_DESCRIPTION
        tDescriptionStyle.Width = tDescriptionWidth
        tDescriptionStyle.ReadOnly = True
        tDescriptionStyle.TextBox.Enabled = False
        tDescriptionStyle.TextBox.BackColor = wDgrOverview.SelectionBackColor
        tStyle.GridColumnStyles.Add(tDescriptionStyle)

        Dim tAddressWidth = CInt(tColumnWidth * 30)
        Dim tAddressStyle As New DataGridTextBoxColumn
        tAddressStyle.MappingName = "pAddress"
        tAddressStyle.HeaderText = BRIGHT_NET_ADDRESS
        tAddressStyle.Width = tAddressWidth
        tAddressStyle.ReadOnly = True
        tAddressStyle.TextBox.Enabled = False
        tAddressStyle.TextBox.BackColor = wDgrOverview.SelectionBackColor
        tStyle.GridColumnStyles.Add(tAddressStyle)

        Dim tPortWidth = CInt(tColumnWidth * 20)
        Dim tPortStyle As New DataGridTextBoxColumn
        tPortStyle.Alignment = HorizontalAlignment.Right
        tPortStyle.MappingName = "pPort"
        tPortStyle.HeaderText = BRIGHT_NET_PORT
        tPortStyle.Width = tPortWidth
        tPortStyle.ReadOnly = True
        tPortStyle.TextBox.Enabled = False
        tPortStyle.TextBox.BackColor = wDgrOverview.SelectionBackColor
        tStyle.GridColumnStyles.Add(tPortStyle)

        ' Clearing first stops repeated loads from piling up styles with the same mapping name.
        wDgrOverview.TableStyles.Clear()
        wDgrOverview.TableStyles.Add(tStyle)

        ' Add devices.
        wDgrOverview.DataSource = tDevices
    End Sub

    ''' <summary>
    ''' Leaves the grid and its selection alone; only the input fields and the current device are
    ''' reset.
    ''' </summary>
    Private Sub mReset()
        ' Add.
        wTxtDescriptionValue.Text = ""
        wTxtAddressValue.Text = ""
        wTxtPortValue.Text = ""
        wCbbBrightCodeValue.SelectedItem = Nothing

        ' Overview.
        _current = Nothing
    End Sub

#End Region

End Class
End Namespace
