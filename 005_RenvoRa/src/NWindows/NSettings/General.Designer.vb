Namespace NWindows.NSettings
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class General
    Inherits RenvoRa.NControls.Basic

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(General))
        Me.wGbxHosting = New System.Windows.Forms.GroupBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.wLblSslCompatibility = New System.Windows.Forms.Label()
        Me.wChbSslValue = New System.Windows.Forms.CheckBox()
        Me.wLblSslTitle = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.wTxtPortValue = New System.Windows.Forms.TextBox()
        Me.wLblPortTitle = New System.Windows.Forms.Label()
        Me.wGbxDirectories = New System.Windows.Forms.GroupBox()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.wTxtToClientValue = New System.Windows.Forms.TextBox()
        Me.wBtnToClientDialog = New BRIGHT_Framework.NWindows.NControls.Button(Me.components)
        Me.wLblToClientTitle = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.wTxtToServerValue = New System.Windows.Forms.TextBox()
        Me.wBtnToServerDialog = New BRIGHT_Framework.NWindows.NControls.Button(Me.components)
        Me.wLblToServerTitle = New System.Windows.Forms.Label()
        Me.wFdlDirectoryPicker = New System.Windows.Forms.FolderBrowserDialog()
        Me.wGbxLogging = New System.Windows.Forms.GroupBox()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.wChbLoggingEnabled = New System.Windows.Forms.CheckBox()
        Me.wLblLoggingEnabled = New System.Windows.Forms.Label()
        Me.wPnlNavigation = New System.Windows.Forms.Panel()
        Me.wBtnSave = New BRIGHT_Framework.NWindows.NControls.Button(Me.components)
        Me.wBtnCancel = New BRIGHT_Framework.NWindows.NControls.Button(Me.components)
        Me.wGbxHosting.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.wGbxDirectories.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.wGbxLogging.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.wPnlNavigation.SuspendLayout()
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
        'wGbxHosting
        '
        Me.wGbxHosting.Controls.Add(Me.Panel2)
        Me.wGbxHosting.Controls.Add(Me.Panel1)
        Me.wGbxHosting.Dock = System.Windows.Forms.DockStyle.Top
        Me.wGbxHosting.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.wGbxHosting.Location = New System.Drawing.Point(0, 1)
        Me.wGbxHosting.Name = "wGbxHosting"
        Me.wGbxHosting.Size = New System.Drawing.Size(600, 80)
        Me.wGbxHosting.TabIndex = 0
        Me.wGbxHosting.TabStop = False
        Me.wGbxHosting.Text = "$Hosting"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.wLblSslCompatibility)
        Me.Panel2.Controls.Add(Me.wChbSslValue)
        Me.Panel2.Controls.Add(Me.wLblSslTitle)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(3, 48)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(594, 25)
        Me.Panel2.TabIndex = 5
        '
        'wLblSslCompatibility
        '
        Me.wLblSslCompatibility.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wLblSslCompatibility.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.wLblSslCompatibility.Location = New System.Drawing.Point(165, 0)
        Me.wLblSslCompatibility.Name = "wLblSslCompatibility"
        Me.wLblSslCompatibility.Size = New System.Drawing.Size(429, 25)
        Me.wLblSslCompatibility.TabIndex = 6
        Me.wLblSslCompatibility.Text = "(Compatibility)"
        Me.wLblSslCompatibility.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'wChbSslValue
        '
        Me.wChbSslValue.AutoSize = True
        Me.wChbSslValue.Dock = System.Windows.Forms.DockStyle.Left
        Me.wChbSslValue.Location = New System.Drawing.Point(150, 0)
        Me.wChbSslValue.Name = "wChbSslValue"
        Me.wChbSslValue.Size = New System.Drawing.Size(15, 25)
        Me.wChbSslValue.TabIndex = 5
        Me.wChbSslValue.UseVisualStyleBackColor = True
        '
        'wLblSslTitle
        '
        Me.wLblSslTitle.Dock = System.Windows.Forms.DockStyle.Left
        Me.wLblSslTitle.Font = New System.Drawing.Font("Verdana", 10.0!)
        Me.wLblSslTitle.Location = New System.Drawing.Point(0, 0)
        Me.wLblSslTitle.Name = "wLblSslTitle"
        Me.wLblSslTitle.Size = New System.Drawing.Size(150, 25)
        Me.wLblSslTitle.TabIndex = 4
        Me.wLblSslTitle.Text = "$SSL:"
        Me.wLblSslTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.wTxtPortValue)
        Me.Panel1.Controls.Add(Me.wLblPortTitle)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(3, 23)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(594, 25)
        Me.Panel1.TabIndex = 4
        '
        'wTxtPortValue
        '
        Me.wTxtPortValue.Dock = System.Windows.Forms.DockStyle.Left
        Me.wTxtPortValue.Font = New System.Drawing.Font("Verdana", 10.0!)
        Me.wTxtPortValue.Location = New System.Drawing.Point(150, 0)
        Me.wTxtPortValue.Name = "wTxtPortValue"
        Me.wTxtPortValue.Size = New System.Drawing.Size(65, 24)
        Me.wTxtPortValue.TabIndex = 3
        '
        'wLblPortTitle
        '
        Me.wLblPortTitle.Dock = System.Windows.Forms.DockStyle.Left
        Me.wLblPortTitle.Font = New System.Drawing.Font("Verdana", 10.0!)
        Me.wLblPortTitle.Location = New System.Drawing.Point(0, 0)
        Me.wLblPortTitle.Name = "wLblPortTitle"
        Me.wLblPortTitle.Size = New System.Drawing.Size(150, 25)
        Me.wLblPortTitle.TabIndex = 2
        Me.wLblPortTitle.Text = "$Port:"
        Me.wLblPortTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'wGbxDirectories
        '
        Me.wGbxDirectories.Controls.Add(Me.Panel4)
        Me.wGbxDirectories.Controls.Add(Me.Panel3)
        Me.wGbxDirectories.Dock = System.Windows.Forms.DockStyle.Top
        Me.wGbxDirectories.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.wGbxDirectories.Location = New System.Drawing.Point(0, 81)
        Me.wGbxDirectories.Name = "wGbxDirectories"
        Me.wGbxDirectories.Size = New System.Drawing.Size(600, 80)
        Me.wGbxDirectories.TabIndex = 1
        Me.wGbxDirectories.TabStop = False
        Me.wGbxDirectories.Text = "$Directories"
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.wTxtToClientValue)
        Me.Panel4.Controls.Add(Me.wBtnToClientDialog)
        Me.Panel4.Controls.Add(Me.wLblToClientTitle)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel4.Location = New System.Drawing.Point(3, 48)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(594, 25)
        Me.Panel4.TabIndex = 6
        '
        'wTxtToClientValue
        '
        Me.wTxtToClientValue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wTxtToClientValue.Font = New System.Drawing.Font("Verdana", 10.0!)
        Me.wTxtToClientValue.Location = New System.Drawing.Point(150, 0)
        Me.wTxtToClientValue.Name = "wTxtToClientValue"
        Me.wTxtToClientValue.Size = New System.Drawing.Size(420, 24)
        Me.wTxtToClientValue.TabIndex = 3
        '
        'wBtnToClientDialog
        '
        Me.wBtnToClientDialog.Dock = System.Windows.Forms.DockStyle.Right
        Me.wBtnToClientDialog.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.wBtnToClientDialog.ForeColor = System.Drawing.Color.Black
        Me.wBtnToClientDialog.Location = New System.Drawing.Point(570, 0)
        Me.wBtnToClientDialog.Name = "wBtnToClientDialog"
        Me.wBtnToClientDialog.pBackgroundColorFrom = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.wBtnToClientDialog.pBackgroundColorUntil = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.wBtnToClientDialog.pBorderEnabled = True
        Me.wBtnToClientDialog.pEnableWait = True
        Me.wBtnToClientDialog.pHasFocus = False
        Me.wBtnToClientDialog.pImage = BRIGHT_Framework.NImages.Images.EImages.Dialog
        Me.wBtnToClientDialog.pIsDefault = False
        Me.wBtnToClientDialog.pPadding = 0
        Me.wBtnToClientDialog.pShadowEnabled = True
        Me.wBtnToClientDialog.pText = Nothing
        Me.wBtnToClientDialog.Size = New System.Drawing.Size(24, 25)
        Me.wBtnToClientDialog.TabIndex = 4
        Me.wBtnToClientDialog.Text = Nothing
        '
        'wLblToClientTitle
        '
        Me.wLblToClientTitle.Dock = System.Windows.Forms.DockStyle.Left
        Me.wLblToClientTitle.Font = New System.Drawing.Font("Verdana", 10.0!)
        Me.wLblToClientTitle.Location = New System.Drawing.Point(0, 0)
        Me.wLblToClientTitle.Name = "wLblToClientTitle"
        Me.wLblToClientTitle.Size = New System.Drawing.Size(150, 25)
        Me.wLblToClientTitle.TabIndex = 2
        Me.wLblToClientTitle.Text = "$ToClient:"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.wTxtToServerValue)
        Me.Panel3.Controls.Add(Me.wBtnToServerDialog)
        Me.Panel3.Controls.Add(Me.wLblToServerTitle)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(3, 23)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(594, 25)
        Me.Panel3.TabIndex = 5
        '
        'wTxtToServerValue
        '
        Me.wTxtToServerValue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wTxtToServerValue.Font = New System.Drawing.Font("Verdana", 10.0!)
        Me.wTxtToServerValue.Location = New System.Drawing.Point(150, 0)
        Me.wTxtToServerValue.Name = "wTxtToServerValue"
        Me.wTxtToServerValue.Size = New System.Drawing.Size(420, 24)
        Me.wTxtToServerValue.TabIndex = 2
        '
        'wBtnToServerDialog
        '
        Me.wBtnToServerDialog.Dock = System.Windows.Forms.DockStyle.Right
        Me.wBtnToServerDialog.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.wBtnToServerDialog.ForeColor = System.Drawing.Color.Black
        Me.wBtnToServerDialog.Location = New System.Drawing.Point(570, 0)
        Me.wBtnToServerDialog.Name = "wBtnToServerDialog"
        Me.wBtnToServerDialog.pBackgroundColorFrom = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.wBtnToServerDialog.pBackgroundColorUntil = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.wBtnToServerDialog.pBorderEnabled = True
        Me.wBtnToServerDialog.pEnableWait = True
        Me.wBtnToServerDialog.pHasFocus = False
        Me.wBtnToServerDialog.pImage = BRIGHT_Framework.NImages.Images.EImages.Dialog
        Me.wBtnToServerDialog.pIsDefault = False
        Me.wBtnToServerDialog.pPadding = 0
        Me.wBtnToServerDialog.pShadowEnabled = True
        Me.wBtnToServerDialog.pText = Nothing
        Me.wBtnToServerDialog.Size = New System.Drawing.Size(24, 25)
        Me.wBtnToServerDialog.TabIndex = 3
        Me.wBtnToServerDialog.Text = Nothing
        '
        'wLblToServerTitle
        '
        Me.wLblToServerTitle.Dock = System.Windows.Forms.DockStyle.Left
        Me.wLblToServerTitle.Font = New System.Drawing.Font("Verdana", 10.0!)
        Me.wLblToServerTitle.Location = New System.Drawing.Point(0, 0)
        Me.wLblToServerTitle.Name = "wLblToServerTitle"
        Me.wLblToServerTitle.Size = New System.Drawing.Size(150, 25)
        Me.wLblToServerTitle.TabIndex = 1
        Me.wLblToServerTitle.Text = "$ToServer:"
        '
        'wGbxLogging
        '
        Me.wGbxLogging.Controls.Add(Me.Panel5)
        Me.wGbxLogging.Dock = System.Windows.Forms.DockStyle.Top
        Me.wGbxLogging.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.wGbxLogging.Location = New System.Drawing.Point(0, 161)
        Me.wGbxLogging.Name = "wGbxLogging"
        Me.wGbxLogging.Size = New System.Drawing.Size(600, 62)
        Me.wGbxLogging.TabIndex = 24
        Me.wGbxLogging.TabStop = False
        Me.wGbxLogging.Text = "$Logging"
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.wChbLoggingEnabled)
        Me.Panel5.Controls.Add(Me.wLblLoggingEnabled)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel5.Location = New System.Drawing.Point(3, 23)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(594, 25)
        Me.Panel5.TabIndex = 6
        '
        'wChbLoggingEnabled
        '
        Me.wChbLoggingEnabled.AutoSize = True
        Me.wChbLoggingEnabled.Dock = System.Windows.Forms.DockStyle.Left
        Me.wChbLoggingEnabled.Location = New System.Drawing.Point(150, 0)
        Me.wChbLoggingEnabled.Name = "wChbLoggingEnabled"
        Me.wChbLoggingEnabled.Size = New System.Drawing.Size(15, 25)
        Me.wChbLoggingEnabled.TabIndex = 3
        Me.wChbLoggingEnabled.UseVisualStyleBackColor = True
        '
        'wLblLoggingEnabled
        '
        Me.wLblLoggingEnabled.Dock = System.Windows.Forms.DockStyle.Left
        Me.wLblLoggingEnabled.Font = New System.Drawing.Font("Verdana", 10.0!)
        Me.wLblLoggingEnabled.Location = New System.Drawing.Point(0, 0)
        Me.wLblLoggingEnabled.Name = "wLblLoggingEnabled"
        Me.wLblLoggingEnabled.Size = New System.Drawing.Size(150, 25)
        Me.wLblLoggingEnabled.TabIndex = 2
        Me.wLblLoggingEnabled.Text = "$Enabled:"
        '
        'wPnlNavigation
        '
        Me.wPnlNavigation.Controls.Add(Me.wBtnSave)
        Me.wPnlNavigation.Controls.Add(Me.wBtnCancel)
        Me.wPnlNavigation.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.wPnlNavigation.Location = New System.Drawing.Point(0, 424)
        Me.wPnlNavigation.Name = "wPnlNavigation"
        Me.wPnlNavigation.Padding = New System.Windows.Forms.Padding(5)
        Me.wPnlNavigation.Size = New System.Drawing.Size(600, 60)
        Me.wPnlNavigation.TabIndex = 25
        '
        'wBtnSave
        '
        Me.wBtnSave.Dock = System.Windows.Forms.DockStyle.Right
        Me.wBtnSave.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.wBtnSave.ForeColor = System.Drawing.Color.Black
        Me.wBtnSave.Location = New System.Drawing.Point(545, 5)
        Me.wBtnSave.Name = "wBtnSave"
        Me.wBtnSave.pBackgroundColorFrom = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.wBtnSave.pBackgroundColorUntil = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.wBtnSave.pBorderEnabled = True
        Me.wBtnSave.pEnableWait = True
        Me.wBtnSave.pHasFocus = False
        Me.wBtnSave.pImage = BRIGHT_Framework.NImages.Images.EImages.Save
        Me.wBtnSave.pIsDefault = False
        Me.wBtnSave.pPadding = 0
        Me.wBtnSave.pShadowEnabled = True
        Me.wBtnSave.pText = "$Save"
        Me.wBtnSave.Size = New System.Drawing.Size(50, 50)
        Me.wBtnSave.TabIndex = 4
        Me.wBtnSave.Text = "$Save"
        '
        'wBtnCancel
        '
        Me.wBtnCancel.Dock = System.Windows.Forms.DockStyle.Left
        Me.wBtnCancel.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.wBtnCancel.ForeColor = System.Drawing.Color.Black
        Me.wBtnCancel.Location = New System.Drawing.Point(5, 5)
        Me.wBtnCancel.Name = "wBtnCancel"
        Me.wBtnCancel.pBackgroundColorFrom = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.wBtnCancel.pBackgroundColorUntil = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.wBtnCancel.pBorderEnabled = True
        Me.wBtnCancel.pEnableWait = True
        Me.wBtnCancel.pHasFocus = False
        Me.wBtnCancel.pImage = BRIGHT_Framework.NImages.Images.EImages.Cancel
        Me.wBtnCancel.pIsDefault = False
        Me.wBtnCancel.pPadding = 0
        Me.wBtnCancel.pShadowEnabled = True
        Me.wBtnCancel.pText = "$Cancel"
        Me.wBtnCancel.Size = New System.Drawing.Size(50, 50)
        Me.wBtnCancel.TabIndex = 3
        Me.wBtnCancel.Text = "$Cancel"
        '
        'General
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(600, 500)
        Me.Controls.Add(Me.wPnlNavigation)
        Me.Controls.Add(Me.wGbxLogging)
        Me.Controls.Add(Me.wGbxDirectories)
        Me.Controls.Add(Me.wGbxHosting)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "General"
        Me.pHeaderTitle = "BRIGHT-Net: Settings"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "$General"
        Me.Controls.SetChildIndex(Me.wPnlHeader, 0)
        Me.Controls.SetChildIndex(Me.wPnlFooter, 0)
        Me.Controls.SetChildIndex(Me.wGbxHosting, 0)
        Me.Controls.SetChildIndex(Me.wGbxDirectories, 0)
        Me.Controls.SetChildIndex(Me.wGbxLogging, 0)
        Me.Controls.SetChildIndex(Me.wPnlNavigation, 0)
        Me.wGbxHosting.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.wGbxDirectories.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.wGbxLogging.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.wPnlNavigation.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents wGbxHosting As System.Windows.Forms.GroupBox
    Friend WithEvents wGbxDirectories As System.Windows.Forms.GroupBox
    Friend WithEvents wFdlDirectoryPicker As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents wGbxLogging As System.Windows.Forms.GroupBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents wLblSslCompatibility As System.Windows.Forms.Label
    Friend WithEvents wChbSslValue As System.Windows.Forms.CheckBox
    Friend WithEvents wLblSslTitle As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents wTxtPortValue As System.Windows.Forms.TextBox
    Friend WithEvents wLblPortTitle As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents wLblToServerTitle As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents wTxtToClientValue As System.Windows.Forms.TextBox
    Friend WithEvents wBtnToClientDialog As BRIGHT_Framework.NWindows.NControls.Button
    Friend WithEvents wLblToClientTitle As System.Windows.Forms.Label
    Friend WithEvents wTxtToServerValue As System.Windows.Forms.TextBox
    Friend WithEvents wBtnToServerDialog As BRIGHT_Framework.NWindows.NControls.Button
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents wChbLoggingEnabled As System.Windows.Forms.CheckBox
    Friend WithEvents wLblLoggingEnabled As System.Windows.Forms.Label
    Friend WithEvents wPnlNavigation As System.Windows.Forms.Panel
    Friend WithEvents wBtnSave As BRIGHT_Framework.NWindows.NControls.Button
    Friend WithEvents wBtnCancel As BRIGHT_Framework.NWindows.NControls.Button
End Class
End Namespace
