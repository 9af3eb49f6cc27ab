Namespace NWindows.NSettings.NPrint
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Device
    Inherits NControls.Basic

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Device))
        Me.wGbxAddEdit = New System.Windows.Forms.GroupBox()
        Me.wCbbBrightCodeValue = New System.Windows.Forms.ComboBox()
        Me.wTxtPortValue = New System.Windows.Forms.TextBox()
        Me.wTxtAddressValue = New System.Windows.Forms.TextBox()
        Me.wLblBrightCodeTitle = New System.Windows.Forms.Label()
        Me.wBtnCancel = New BRIGHT_Framework.NWindows.NControls.Button(Me.components)
        Me.wLblAddressPortTitle = New System.Windows.Forms.Label()
        Me.wBtnSave = New BRIGHT_Framework.NWindows.NControls.Button(Me.components)
        Me.wTxtDescriptionValue = New System.Windows.Forms.TextBox()
        Me.wLblDescriptionTitle = New System.Windows.Forms.Label()
        Me.wGbxOverview = New System.Windows.Forms.GroupBox()
        Me.wBtnDelete = New BRIGHT_Framework.NWindows.NControls.Button(Me.components)
        Me.wBtnEdit = New BRIGHT_Framework.NWindows.NControls.Button(Me.components)
        Me.wDgrOverview = New BRIGHT_Framework.NWindows.NControls.Grid()
        Me.wBtnBack = New BRIGHT_Framework.NWindows.NControls.Button(Me.components)
        Me.wBtnTest = New BRIGHT_Framework.NWindows.NControls.Button(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.wGbxAddEdit.SuspendLayout()
        Me.wGbxOverview.SuspendLayout()
        CType(Me.wDgrOverview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'wPnlFooter
        '
        Me.wPnlFooter.Location = New System.Drawing.Point(0, 484)
        '
        'wPnlHeader
        '
        Me.wPnlHeader.Location = New System.Drawing.Point(0, 1)
        Me.wPnlHeader.Size = New System.Drawing.Size(596, 21)
        '
        'wGbxAddEdit
        '
        Me.wGbxAddEdit.Controls.Add(Me.wCbbBrightCodeValue)
        Me.wGbxAddEdit.Controls.Add(Me.wTxtPortValue)
        Me.wGbxAddEdit.Controls.Add(Me.wTxtAddressValue)
        Me.wGbxAddEdit.Controls.Add(Me.wLblBrightCodeTitle)
        Me.wGbxAddEdit.Controls.Add(Me.wBtnCancel)
        Me.wGbxAddEdit.Controls.Add(Me.wLblAddressPortTitle)
        Me.wGbxAddEdit.Controls.Add(Me.wBtnSave)
        Me.wGbxAddEdit.Controls.Add(Me.wTxtDescriptionValue)
        Me.wGbxAddEdit.Controls.Add(Me.wLblDescriptionTitle)
        Me.wGbxAddEdit.Dock = System.Windows.Forms.DockStyle.Top
        Me.wGbxAddEdit.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.wGbxAddEdit.Location = New System.Drawing.Point(0, 1)
        Me.wGbxAddEdit.Name = "wGbxAddEdit"
        Me.wGbxAddEdit.Size = New System.Drawing.Size(600, 171)
        Me.wGbxAddEdit.TabIndex = 0
        Me.wGbxAddEdit.TabStop = False
        Me.wGbxAddEdit.Text = "$Toevoegen"
        '
        'wCbbBrightCodeValue
        '
        Me.wCbbBrightCodeValue.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.wCbbBrightCodeValue.FormattingEnabled = True
        Me.wCbbBrightCodeValue.Location = New System.Drawing.Point(171, 83)
        Me.wCbbBrightCodeValue.Name = "wCbbBrightCodeValue"
        Me.wCbbBrightCodeValue.Size = New System.Drawing.Size(403, 26)
        Me.wCbbBrightCodeValue.TabIndex = 3
        '
        'wTxtPortValue
        '
        Me.wTxtPortValue.Font = New System.Drawing.Font("Verdana", 10.0!)
        Me.wTxtPortValue.Location = New System.Drawing.Point(490, 53)
        Me.wTxtPortValue.Name = "wTxtPortValue"
        Me.wTxtPortValue.Size = New System.Drawing.Size(84, 24)
        Me.wTxtPortValue.TabIndex = 2
        '
        'wTxtAddressValue
        '
        Me.wTxtAddressValue.Font = New System.Drawing.Font("Verdana", 10.0!)
        Me.wTxtAddressValue.Location = New System.Drawing.Point(171, 53)
        Me.wTxtAddressValue.Name = "wTxtAddressValue"
        Me.wTxtAddressValue.Size = New System.Drawing.Size(313, 24)
        Me.wTxtAddressValue.TabIndex = 1
        '
        'wLblBrightCodeTitle
        '
        Me.wLblBrightCodeTitle.AutoSize = True
        Me.wLblBrightCodeTitle.Font = New System.Drawing.Font("Verdana", 10.0!)
        Me.wLblBrightCodeTitle.Location = New System.Drawing.Point(6, 90)
        Me.wLblBrightCodeTitle.Name = "wLblBrightCodeTitle"
        Me.wLblBrightCodeTitle.Size = New System.Drawing.Size(120, 17)
        Me.wLblBrightCodeTitle.TabIndex = 5
        Me.wLblBrightCodeTitle.Text = "$BRIGHT-Code:"
        '
        'wBtnCancel
        '
        Me.wBtnCancel.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.wBtnCancel.ForeColor = System.Drawing.Color.Black
        Me.wBtnCancel.Location = New System.Drawing.Point(6, 115)
        Me.wBtnCancel.Name = "wBtnCancel"
        Me.wBtnCancel.pBackgroundColorFrom = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.wBtnCancel.pBackgroundColorUntil = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.wBtnCancel.pBorderEnabled = True
        Me.wBtnCancel.pEnableWait = True
        Me.wBtnCancel.pHasFocus = False
        Me.wBtnCancel.pImage = BRIGHT_Framework.NImages.Images.EImages.DeleteSingle_32
        Me.wBtnCancel.pIsDefault = False
        Me.wBtnCancel.pPadding = 0
        Me.wBtnCancel.pShadowEnabled = True
        Me.wBtnCancel.pText = "$Cancel"
        Me.wBtnCancel.Size = New System.Drawing.Size(50, 50)
        Me.wBtnCancel.TabIndex = 5
        Me.wBtnCancel.Text = "$Cancel"
        '
        'wLblAddressPortTitle
        '
        Me.wLblAddressPortTitle.AutoSize = True
        Me.wLblAddressPortTitle.Font = New System.Drawing.Font("Verdana", 10.0!)
        Me.wLblAddressPortTitle.Location = New System.Drawing.Point(6, 60)
        Me.wLblAddressPortTitle.Name = "wLblAddressPortTitle"
        Me.wLblAddressPortTitle.Size = New System.Drawing.Size(116, 17)
        Me.wLblAddressPortTitle.TabIndex = 3
        Me.wLblAddressPortTitle.Text = "$Address/Port:"
        '
        'wBtnSave
        '
        Me.wBtnSave.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.wBtnSave.ForeColor = System.Drawing.Color.Black
        Me.wBtnSave.Location = New System.Drawing.Point(524, 115)
        Me.wBtnSave.Name = "wBtnSave"
        Me.wBtnSave.pBackgroundColorFrom = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.wBtnSave.pBackgroundColorUntil = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.wBtnSave.pBorderEnabled = True
        Me.wBtnSave.pEnableWait = True
        Me.wBtnSave.pHasFocus = False
        Me.wBtnSave.pImage = BRIGHT_Framework.NImages.Images.EImages.SaveSingle_32
        Me.wBtnSave.pIsDefault = False
        Me.wBtnSave.pPadding = 0
        Me.wBtnSave.pShadowEnabled = True
        Me.wBtnSave.pText = "$Save"
        Me.wBtnSave.Size = New System.Drawing.Size(50, 50)
        Me.wBtnSave.TabIndex = 4
        Me.wBtnSave.Text = "$Save"
        '
        'wTxtDescriptionValue
        '
        Me.wTxtDescriptionValue.Font = New System.Drawing.Font("Verdana", 10.0!)
        Me.wTxtDescriptionValue.Location = New System.Drawing.Point(171, 23)
        Me.wTxtDescriptionValue.Name = "wTxtDescriptionValue"
        Me.wTxtDescriptionValue.Size = New System.Drawing.Size(403, 24)
        Me.wTxtDescriptionValue.TabIndex = 0
        '
        'wLblDescriptionTitle
        '
        Me.wLblDescriptionTitle.AutoSize = True
        Me.wLblDescriptionTitle.Font = New System.Drawing.Font("Verdana", 10.0!)
        Me.wLblDescriptionTitle.Location = New System.Drawing.Point(6, 30)
        Me.wLblDescriptionTitle.Name = "wLblDescriptionTitle"
        Me.wLblDescriptionTitle.Size = New System.Drawing.Size(102, 17)
        Me.wLblDescriptionTitle.TabIndex = 1
        Me.wLblDescriptionTitle.Text = "$Description:"
        '
        'wGbxOverview
        '
        Me.wGbxOverview.Controls.Add(Me.wBtnDelete)
        Me.wGbxOverview.Controls.Add(Me.wBtnEdit)
        Me.wGbxOverview.Controls.Add(Me.wDgrOverview)
        Me.wGbxOverview.Dock = System.Windows.Forms.DockStyle.Top
        Me.wGbxOverview.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.wGbxOverview.Location = New System.Drawing.Point(0, 172)
        Me.wGbxOverview.Name = "wGbxOverview"
        Me.wGbxOverview.Size = New System.Drawing.Size(600, 209)
        Me.wGbxOverview.TabIndex = 1
        Me.wGbxOverview.TabStop = False
        Me.wGbxOverview.Text = "$Overview"
        '
        'wBtnDelete
        '
        Me.wBtnDelete.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.wBtnDelete.ForeColor = System.Drawing.Color.Black
        Me.wBtnDelete.Location = New System.Drawing.Point(524, 27)
        Me.wBtnDelete.Name = "wBtnDelete"
        Me.wBtnDelete.pBackgroundColorFrom = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.wBtnDelete.pBackgroundColorUntil = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.wBtnDelete.pBorderEnabled = True
        Me.wBtnDelete.pEnableWait = True
        Me.wBtnDelete.pHasFocus = False
        Me.wBtnDelete.pImage = BRIGHT_Framework.NImages.Images.EImages.GarbageSingle_32
        Me.wBtnDelete.pIsDefault = False
        Me.wBtnDelete.pPadding = 0
        Me.wBtnDelete.pShadowEnabled = True
        Me.wBtnDelete.pText = "$Delete"
        Me.wBtnDelete.Size = New System.Drawing.Size(50, 50)
        Me.wBtnDelete.TabIndex = 1
        Me.wBtnDelete.Text = "$Delete"
        '
        'wBtnEdit
        '
        Me.wBtnEdit.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.wBtnEdit.ForeColor = System.Drawing.Color.Black
        Me.wBtnEdit.Location = New System.Drawing.Point(524, 83)
        Me.wBtnEdit.Name = "wBtnEdit"
        Me.wBtnEdit.pBackgroundColorFrom = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.wBtnEdit.pBackgroundColorUntil = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.wBtnEdit.pBorderEnabled = True
        Me.wBtnEdit.pEnableWait = True
        Me.wBtnEdit.pHasFocus = False
        Me.wBtnEdit.pImage = BRIGHT_Framework.NImages.Images.EImages.EditSingle_32
        Me.wBtnEdit.pIsDefault = False
        Me.wBtnEdit.pPadding = 0
        Me.wBtnEdit.pShadowEnabled = True
        Me.wBtnEdit.pText = "$Edit"
        Me.wBtnEdit.Size = New System.Drawing.Size(50, 50)
        Me.wBtnEdit.TabIndex = 2
        Me.wBtnEdit.Text = "$Edit"
        '
        'wDgrOverview
        '
        Me.wDgrOverview.CaptionVisible = False
        Me.wDgrOverview.DataMember = ""
        Me.wDgrOverview.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.wDgrOverview.Location = New System.Drawing.Point(9, 27)
        Me.wDgrOverview.Name = "wDgrOverview"
        Me.wDgrOverview.pDataSource = Nothing
        Me.wDgrOverview.pEnableSingleSelect = False
        Me.wDgrOverview.pSelected = Nothing
        Me.wDgrOverview.Size = New System.Drawing.Size(509, 176)
        Me.wDgrOverview.TabIndex = 0
        '
        'wBtnBack
        '
        Me.wBtnBack.Dock = System.Windows.Forms.DockStyle.Left
        Me.wBtnBack.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.wBtnBack.ForeColor = System.Drawing.Color.Black
        Me.wBtnBack.Location = New System.Drawing.Point(5, 5)
        Me.wBtnBack.Name = "wBtnBack"
        Me.wBtnBack.pBackgroundColorFrom = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.wBtnBack.pBackgroundColorUntil = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.wBtnBack.pBorderEnabled = True
        Me.wBtnBack.pEnableWait = True
        Me.wBtnBack.pHasFocus = False
        Me.wBtnBack.pImage = BRIGHT_Framework.NImages.Images.EImages.ArrowLeft_32
        Me.wBtnBack.pIsDefault = False
        Me.wBtnBack.pPadding = 0
        Me.wBtnBack.pShadowEnabled = True
        Me.wBtnBack.pText = "$Back"
        Me.wBtnBack.Size = New System.Drawing.Size(50, 50)
        Me.wBtnBack.TabIndex = 1
        Me.wBtnBack.Text = "$Back"
        '
        'wBtnTest
        '
        Me.wBtnTest.Dock = System.Windows.Forms.DockStyle.Right
        Me.wBtnTest.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.wBtnTest.ForeColor = System.Drawing.Color.Black
        Me.wBtnTest.Location = New System.Drawing.Point(545, 5)
        Me.wBtnTest.Name = "wBtnTest"
        Me.wBtnTest.pBackgroundColorFrom = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.wBtnTest.pBackgroundColorUntil = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.wBtnTest.pBorderEnabled = True
        Me.wBtnTest.pEnableWait = True
        Me.wBtnTest.pHasFocus = False
        Me.wBtnTest.pImage = BRIGHT_Framework.NImages.Images.EImages.RefreshSingle_32
        Me.wBtnTest.pIsDefault = False
        Me.wBtnTest.pPadding = 0
        Me.wBtnTest.pShadowEnabled = True
        Me.wBtnTest.pText = "$Test"
        Me.wBtnTest.Size = New System.Drawing.Size(50, 50)
        Me.wBtnTest.TabIndex = 2
        Me.wBtnTest.Text = "$Test"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.wBtnTest)
        Me.Panel1.Controls.Add(Me.wBtnBack)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 424)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Padding = New System.Windows.Forms.Padding(5)
        Me.Panel1.Size = New System.Drawing.Size(600, 60)
        Me.Panel1.TabIndex = 18
        '
        'Device
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(600, 500)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.wGbxOverview)
        Me.Controls.Add(Me.wGbxAddEdit)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Device"
        Me.pHeaderTitle = "BRIGHT-Net: Settings"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "$Devices"
        Me.Controls.SetChildIndex(Me.wPnlHeader, 0)
        Me.Controls.SetChildIndex(Me.wPnlFooter, 0)
        Me.Controls.SetChildIndex(Me.wGbxAddEdit, 0)
        Me.Controls.SetChildIndex(Me.wGbxOverview, 0)
        Me.Controls.SetChildIndex(Me.Panel1, 0)
        Me.wGbxAddEdit.ResumeLayout(False)
        Me.wGbxAddEdit.PerformLayout()
        Me.wGbxOverview.ResumeLayout(False)
        CType(Me.wDgrOverview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents wGbxAddEdit As System.Windows.Forms.GroupBox
    Friend WithEvents wLblDescriptionTitle As System.Windows.Forms.Label
    Friend WithEvents wTxtDescriptionValue As System.Windows.Forms.TextBox
    Friend WithEvents wBtnCancel As BRIGHT_Framework.NWindows.NControls.Button
    Friend WithEvents wBtnSave As BRIGHT_Framework.NWindows.NControls.Button
    Friend WithEvents wLblAddressPortTitle As System.Windows.Forms.Label
    Friend WithEvents wGbxOverview As System.Windows.Forms.GroupBox
    Friend WithEvents wLblBrightCodeTitle As System.Windows.Forms.Label
    Friend WithEvents wBtnDelete As BRIGHT_Framework.NWindows.NControls.Button
    Friend WithEvents wBtnEdit As BRIGHT_Framework.NWindows.NControls.Button
    Friend WithEvents wDgrOverview As BRIGHT_Framework.NWindows.NControls.Grid
    Friend WithEvents wBtnBack As BRIGHT_Framework.NWindows.NControls.Button
    Friend WithEvents wBtnTest As BRIGHT_Framework.NWindows.NControls.Button
    Friend WithEvents wCbbBrightCodeValue As System.Windows.Forms.ComboBox
    Friend WithEvents wTxtPortValue As System.Windows.Forms.TextBox
    Friend WithEvents wTxtAddressValue As System.Windows.Forms.TextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
End Class
End Namespace
