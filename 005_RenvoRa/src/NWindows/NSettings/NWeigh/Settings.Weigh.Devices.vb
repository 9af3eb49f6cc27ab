' Lists the configured weigh devices in a grid, shows a live weight for each, and lets the user
' add, edit and delete them through the client in Memory.pClient. Loading fills the shared
' _devices list and binds it to the grid. Edit copies the selected device into the input fields
' and keeps it in _current, so that Save updates it by its guid; otherwise Save creates a new
' device. A thread-pool timer polls each device's measurement, stores it in pWeight and repaints
' the grid on the UI thread. _devices is guarded by SyncLock because the UI thread and the timer
' thread both use it.
Imports System.ComponentModel
Imports System.Threading
Imports BRIGHT_Framework
Imports BRIGHT_Framework.NWindows.NForms
Imports BRIGHT_Framework_Lib_Log
Imports BRIGHT_Framework_Lib_Log.NEnums
Imports ValteVio
Imports ValteVio.Language
Imports PeltaTix
Imports PeltaTix.NCommunication.NService
Imports RenvoRa.NApplication
Namespace NWindows.NSettings.NWeigh

	Partial Public Class Device

		''' <summary>
		''' Device being edited; Nothing means the form is adding a new device. hOnEdit sets it and
		''' mReset clears it.
		''' </summary>
		Dim _current As AgentGetWeighDevices_Response_WeighDevice
		''' <summary>
		''' The grid's data source; the same instance is kept and refilled, so any access from more
		''' than one thread locks on it.
		''' </summary>
		Dim _devices As IList(Of SDevice) = New List(Of SDevice)
		Private WithEvents _timer As Threading.Timer = Nothing

		''' <summary>
		''' Grid row wrapper: exposes the server record's columns and adds a settable weight that
		''' the timer fills in.
		''' </summary>
		Public Class SDevice
			Private _original As AgentGetWeighDevices_Response_WeighDevice
			Private _weight As Nullable(Of Decimal)

			Public Sub New(iOriginal As AgentGetWeighDevices_Response_WeighDevice)
				_original = iOriginal
			End Sub

			Public ReadOnly Property pOriginal As AgentGetWeighDevices_Response_WeighDevice
				Get
					Return _original
				End Get
			End Property
			Public ReadOnly Property pDescription As String
				Get
					Return _original.pDescription
				End Get
			End Property
			Public ReadOnly Property pAddress As String
				Get
					Return _original.pAddress
				End Get
			End Property
			Public ReadOnly Property pPort As Integer
				Get
					Return _original.pPort
				End Get
			End Property
			''' <summary>
			''' Gross weight from the latest poll, or Nothing when the device gave no reading; shown
			''' with format 0.00.
			''' </summary>
			Public Property pWeight As Nullable(Of Decimal)
				Get
					Return _weight
				End Get
				Set(value As Nullable(Of Decimal))
					_weight = value
				End Set
			End Property
		End Class
		''' <summary>
		''' Combobox entry whose ToString gives the displayed text and which carries the enum value
		''' behind it.
		''' </summary>
		Public Class ComboboxItem
			Private _text As String
			Private _value As Object

			Public Sub New(iText As String, iValue As Object)
				_text = iText
				_value = iValue
			End Sub

			Public Overrides Function ToString() As String
				Return _text
			End Function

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

		Protected Overrides Sub mOnInit()
			mInitBrightCode()
			mInitTranslation()
			MyBase.mOnInit()
		End Sub
		Protected Overrides Sub mOnLoad(iPrevious As Form)
			mLoadDevices()
			MyBase.mOnLoad(iPrevious)

			' Clears the input fields and _current so the form always opens in add mode.
			mReset()

			' Dispose any earlier timer first so that loading the form again does not leave two
			' pollers running.
			If _timer Is Nothing = False Then
				_timer.Dispose()
				_timer = Nothing
			End If
			' Due time 0 polls at once, then every 2500 ms on a thread-pool thread; a slow poll
			' can overlap the next tick.
			_timer = New Threading.Timer(AddressOf hOnTimer, Nothing, 0, 2500)
		End Sub
		Protected Overrides Sub mOnUnload(iNext As Form)
			' Stop polling before leaving so callbacks do not touch a form that is no longer
			' shown.
			If _timer Is Nothing = False Then _timer.Dispose()
			_timer = Nothing

			MyBase.mOnUnload(iNext)
		End Sub
		Protected Sub hOnTimer(state As Object)
			mLoadMeasure()
		End Sub

		Private Sub hOnCancel(sender As Object, e As EventArgs) Handles wBtnCancel.Click
			mReset()
		End Sub
		Private Sub hOnSave(sender As Object, e As EventArgs) Handles wBtnSave.Click
			' Every field and a selected code are required; the port must also parse as an Integer
			' before anything is sent.
			If wTxtDescriptionValue.Text.Length = 0 Or wTxtAddressValue.Text.Length = 0 Or wTxtPortValue.Text.Length = 0 Or wCbbBrightCodeValue.SelectedItem Is Nothing Then
				MsgBox(PAGE_FAILED_EMPTY_FIELDS, MsgBoxStyle.Critical)
				Exit Sub
			ElseIf Integer.TryParse(wTxtPortValue.Text, Nothing) = False Then
				MsgBox(GENERAL_INVALID_VALUE, MsgBoxStyle.Critical)
				Exit Sub
			End If

			' A Nothing id makes the client create a device; a guid updates the device chosen
			' through Edit.
			Dim id As String = If(_current Is Nothing, Nothing, _current.pGuid)
			Dim description As String = wTxtDescriptionValue.Text
			Dim address As String = wTxtAddressValue.Text
			' Relies on the Integer.TryParse check above for the conversion from text.
			Dim port As Integer = wTxtPortValue.Text
			Dim weighDevice As EWeighDevice = DirectCast(wCbbBrightCodeValue.SelectedItem, ComboboxItem).pValue

			Dim result As Boolean = Memory.pClient.mSaveWeighDevice(description, address, port, weighDevice, id)
			If result = False Then
				MsgBox(GENERAL_SAVING_FAILED, MsgBoxStyle.Critical)
				Exit Sub
			End If

			' After a successful save the fields are cleared and the grid is reloaded from the
			' server so it shows the stored state.
			mReset()
			mLoadDevices()
		End Sub
		Private Sub hOnDelete(sender As Object, e As EventArgs) Handles wBtnDelete.Click
			If wDgrOverview.pSelected Is Nothing Then
				MsgBox(SETTINGS_ITEM_NOTFOUND, MsgBoxStyle.Critical)
				Exit Sub
			End If

			Dim rAnswer As MsgBoxResult = MsgBox(String.Format("{0}?", CONFIRM_ARE_YOU_SURE), MsgBoxStyle.YesNo)
			If rAnswer = MsgBoxResult.Yes Then
				'Delete record 
				Dim selected As AgentGetWeighDevices_Response_WeighDevice = DirectCast(wDgrOverview.pSelected, SDevice).pOriginal

				Dim result As Boolean = Memory.pClient.mDeleteWeighDevice(selected.pGuid)
				If result = False Then
					MsgBox(GENERAL_DELETING_FAILED, MsgBoxStyle.Critical)
					Exit Sub
				End If

				mReset()
				mLoadDevices()
			End If
		End Sub
		Private Sub hOnEdit(sender As Object, e As EventArgs) Handles wBtnEdit.Click
			If wDgrOverview.pSelected Is Nothing Then
				MsgBox(SETTINGS_ITEM_NOTFOUND, MsgBoxStyle.Critical)
				Exit Sub
			End If

			' Keeps the server record, not the grid row, so Save sends back its guid.
			_current = DirectCast(wDgrOverview.pSelected, SDevice).pOriginal

			wTxtDescriptionValue.Text = _current.pDescription
			wTxtAddressValue.Text = _current.pAddress
			wTxtPortValue.Text = _current.pPort
			' Picks the combobox item whose enum value matches the device's code; with no match
			' FirstOrDefault gives Nothing and the selection is cleared.
			wCbbBrightCodeValue.SelectedItem = wCbbBrightCodeValue.Items.Cast(Of ComboboxItem)().Where(Function(q) q.pValue = _current.pBrightCode).Select(Function(q) q).FirstOrDefault
		End Sub
		Private Sub hOnBack(iSender As Object, iEventArgs As EventArgs) Handles wBtnBack.Click
			mGoTo(Of Settings)()
		End Sub

		Private Sub mInitBrightCode()
			' GetNames and GetValues return entries in the same order, so index i pairs each name
			' with its own value.
			Dim brightCodes As String() = System.Enum.GetNames(GetType(EWeighDevice))
			Dim brightCodesValues As Array = System.Enum.GetValues(GetType(EWeighDevice))
			For i As Integer = 0 To brightCodes.Length - 1
				wCbbBrightCodeValue.Items.Add(New ComboboxItem(brightCodes(i), brightCodesValues(i)))
			Next
		End Sub
		Private Sub mInitTranslation()
			wGbxAddEdit.Text = GENERAL_ADD
			wLblDescriptionTitle.Text = GENERAL_DESCRIPTION & ":"
			wLblAddressPortTitle.Text = BRIGHT_NET_ADDRESS & "/" & BRIGHT_NET_PORT & ":"
			wLblBrightCodeTitle.Text = GENERAL_BRIGHTCODE & ":"
			wBtnCancel.Text = GENERAL_CANCEL
			wBtnSave.Text = GENERAL_SAVE

			wGbxOverview.Text = GENERAL_GROUP
			wBtnDelete.Text = GENERAL_DELETE
			wBtnEdit.Text = GENERAL_EDIT

			pHeaderTitle = GENERAL_SETTINGS & " > " & GENERAL_SCALES
			wBtnBack.Text = GENERAL_BACK
		End Sub

		Private Sub mLoadDevices()
			' Locked so the timer thread never iterates the list while it is cleared and refilled.
			SyncLock _devices
				_devices.Clear()
				For Each weighDevice In Memory.pClient.mGetWeighDevices
					_devices.Add(New SDevice(weighDevice))
				Next
			End SyncLock

			'Create table style 
			Dim tablestyle As New DataGridTableStyle
			tablestyle.RowHeadersVisible = False
			' The grid matches a table style to a list source by the list type's name, so this
			' must be the type of _devices.
			tablestyle.MappingName = _devices.GetType.Name

			'Define column size 
			Dim columnsize As Decimal = (wDgrOverview.Width - 50) / 100
			'Description
			Dim tbDescription As New DataGridTextBoxColumn
			' Mapping names must match the SDevice property names exactly, or the column stays
			' empty.
			tbDescription.MappingName = "pDescription"
			tbDescription.HeaderText = GENERAL_DESCRIPTION
			tbDescription.Width = Convert.ToInt32(columnsize * 30)
			tbDescription.ReadOnly = True
			tbDescription.TextBox.Enabled = False
			tbDescription.TextBox.BackColor = wDgrOverview.SelectionBackColor
			tablestyle.GridColumnStyles.Add(tbDescription)
			'Address
			Dim tbAddress As New DataGridTextBoxColumn
			tbAddress.MappingName = "pAddress"
			tbAddress.HeaderText = BRIGHT_NET_ADDRESS
			tbAddress.Width = Convert.ToInt32(columnsize * 35)
			tbAddress.ReadOnly = True
			tbAddress.TextBox.Enabled = False
			tbAddress.TextBox.BackColor = wDgrOverview.SelectionBackColor
			tablestyle.GridColumnStyles.Add(tbAddress)
			'Port
			Dim tbPort As New DataGridTextBoxColumn
			tbPort.Alignment = HorizontalAlignment.Right
			tbPort.MappingName = "pPort"
			tbPort.HeaderText = BRIGHT_NET_PORT
			tbPort.Width = Convert.ToInt32(columnsize * 15)
			tbPort.ReadOnly = True
			tbPort.TextBox.Enabled = False
			tbPort.TextBox.BackColor = wDgrOverview.SelectionBackColor
			tablestyle.GridColumnStyles.Add(tbPort)
			'Weight
			Dim tbWeight As New DataGridTextBoxColumn
			tbWeight.Alignment = HorizontalAlignment.Right
			tbWeight.MappingName = "pWeight"
			tbWeight.HeaderText = GENERAL_WEIGHT
			tbWeight.Format = "0.00"
			tbWeight.Width = Convert.ToInt32(columnsize * 20)
			tbWeight.ReadOnly = True
			tbWeight.TextBox.Enabled = False
			tbWeight.TextBox.BackColor = wDgrOverview.SelectionBackColor
			tablestyle.GridColumnStyles.Add(tbWeight)

			'Load data in grid
			wDgrOverview.TableStyles.Clear()
			wDgrOverview.TableStyles.Add(tablestyle)
			' The same list instance is refilled, and DataSource is set again so the grid picks up
			' the new rows; Mono's grid ignores the same source set twice, so it is cleared first.
			wDgrOverview.DataSource = Nothing
			wDgrOverview.DataSource = _devices
		End Sub
		Private Sub mLoadMeasure()
			Try
				Dim devices As SDevice()
				SyncLock _devices
					' Copies the list under the lock so the network calls below run without
					' holding it. After a reload, the weights for this tick land on the old rows,
					' and the next tick fills the new ones.
					devices = _devices.ToArray
				End SyncLock
				For Each weighDevice In devices
					Dim client As WeighMeasurement_Response = Memory.pClient.mGetWeighMeasure(weighDevice.pOriginal.pGuid)
					' A missing response or a missing gross weight clears the shown weight instead
					' of keeping a stale one.
					If client Is Nothing = False AndAlso client.pWeightGross Is Nothing = False Then
						weighDevice.pWeight = client.pWeightGross
					Else
						weighDevice.pWeight = Nothing
					End If
				Next

				mRefresh()
			Catch ex As Exception
				' Errors are only logged, so a failed poll does not end the timer callback with an
				' unhandled exception; the next tick tries again.
				Log.mWrite(EState.Error, ex)
			End Try
		End Sub
		''' <summary>
		''' Returns the form to add mode; Save, Delete, Cancel and loading all go through here.
		''' </summary>
		Private Sub mReset()
			wTxtDescriptionValue.Text = ""
			wTxtAddressValue.Text = ""
			wTxtPortValue.Text = ""
			wCbbBrightCodeValue.SelectedItem = Nothing
			_current = Nothing
		End Sub

		Public Delegate Sub dRefresh()
		Private Sub mRefresh()
			Try
				' Timer callbacks run off the UI thread, so the method calls itself again through
				' Invoke on the UI thread; this blocks the timer thread until the repaint is done.
				If Me.InvokeRequired = True Then
					Me.Invoke(New dRefresh(AddressOf mRefresh))
					Exit Sub
				End If

				' A repaint is enough because the rows are the same objects; only their pWeight
				' values changed.
				wDgrOverview.Refresh()
			Catch ex As Exception
				Log.mWrite(EState.Error, ex)
			End Try
		End Sub
	End Class
End Namespace
