Namespace NWindows.NSettings.NPrint
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Test
    Inherits RenvoRa.NControls.Basic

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Test))
        Me.wBtnBack = New BRIGHT_Framework.NWindows.NControls.Button(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.wGrpTest = New System.Windows.Forms.GroupBox()
        Me.wBtnCancel = New BRIGHT_Framework.NWindows.NControls.Button(Me.components)
        Me.wBtnSend = New BRIGHT_Framework.NWindows.NControls.Button(Me.components)
        Me.wCbbPrintTemplateValue = New System.Windows.Forms.ComboBox()
        Me.wLblPrintTemplateTitle = New System.Windows.Forms.Label()
        Me.wCbbPrintDeviceValue = New System.Windows.Forms.ComboBox()
        Me.wLblPrintDeviceTitle = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.wGrpTest.SuspendLayout()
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
        Me.wBtnBack.pImage = BRIGHT_Framework.NImages.Images.EImages.nBack
        Me.wBtnBack.pIsDefault = False
        Me.wBtnBack.pPadding = 0
        Me.wBtnBack.pShadowEnabled = True
        Me.wBtnBack.pText = "$Back"
        Me.wBtnBack.Size = New System.Drawing.Size(50, 50)
        Me.wBtnBack.TabIndex = 5
        Me.wBtnBack.Text = "$Back"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.wBtnBack)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 424)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Padding = New System.Windows.Forms.Padding(5)
        Me.Panel1.Size = New System.Drawing.Size(600, 60)
        Me.Panel1.TabIndex = 30
        '
        'wGrpTest
        '
        Me.wGrpTest.Controls.Add(Me.wBtnCancel)
        Me.wGrpTest.Controls.Add(Me.wBtnSend)
        Me.wGrpTest.Controls.Add(Me.wCbbPrintTemplateValue)
        Me.wGrpTest.Controls.Add(Me.wLblPrintTemplateTitle)
        Me.wGrpTest.Controls.Add(Me.wCbbPrintDeviceValue)
        Me.wGrpTest.Controls.Add(Me.wLblPrintDeviceTitle)
        Me.wGrpTest.Dock = System.Windows.Forms.DockStyle.Top
        Me.wGrpTest.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold)
        Me.wGrpTest.Location = New System.Drawing.Point(0, 1)
        Me.wGrpTest.Name = "wGrpTest"
        Me.wGrpTest.Size = New System.Drawing.Size(600, 152)
        Me.wGrpTest.TabIndex = 31
        Me.wGrpTest.TabStop = False
        Me.wGrpTest.Text = "$Test"
        '
        'wBtnCancel
        '
        Me.wBtnCancel.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.wBtnCancel.ForeColor = System.Drawing.Color.Black
        Me.wBtnCancel.Location = New System.Drawing.Point(478, 94)
        Me.wBtnCancel.Name = "wBtnCancel"
        Me.wBtnCancel.pBackgroundColorFrom = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.wBtnCancel.pBackgroundColorUntil = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.wBtnCancel.pBorderEnabled = True
        Me.wBtnCancel.pEnableWait = True
        Me.wBtnCancel.pHasFocus = False
        Me.wBtnCancel.pImage = BRIGHT_Framework.NImages.Images.EImages.nCancel
        Me.wBtnCancel.pIsDefault = False
        Me.wBtnCancel.pPadding = 0
        Me.wBtnCancel.pShadowEnabled = True
        Me.wBtnCancel.pText = "$Cancel"
        Me.wBtnCancel.Size = New System.Drawing.Size(50, 50)
        Me.wBtnCancel.TabIndex = 35
        Me.wBtnCancel.Text = "$Cancel"
        '
        'wBtnSend
        '
        Me.wBtnSend.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.wBtnSend.ForeColor = System.Drawing.Color.Black
        Me.wBtnSend.Location = New System.Drawing.Point(534, 94)
        Me.wBtnSend.Name = "wBtnSend"
        Me.wBtnSend.pBackgroundColorFrom = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.wBtnSend.pBackgroundColorUntil = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.wBtnSend.pBorderEnabled = True
        Me.wBtnSend.pEnableWait = True
        Me.wBtnSend.pHasFocus = False
        Me.wBtnSend.pImage = BRIGHT_Framework.NImages.Images.EImages.nSend
        Me.wBtnSend.pIsDefault = False
        Me.wBtnSend.pPadding = 0
        Me.wBtnSend.pShadowEnabled = True
        Me.wBtnSend.pText = "$Send"
        Me.wBtnSend.Size = New System.Drawing.Size(50, 50)
        Me.wBtnSend.TabIndex = 34
        Me.wBtnSend.Text = "$Send"
        '
        'wCbbPrintTemplateValue
        '
        Me.wCbbPrintTemplateValue.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.wCbbPrintTemplateValue.FormattingEnabled = True
        Me.wCbbPrintTemplateValue.Location = New System.Drawing.Point(165, 62)
        Me.wCbbPrintTemplateValue.Name = "wCbbPrintTemplateValue"
        Me.wCbbPrintTemplateValue.Size = New System.Drawing.Size(419, 26)
        Me.wCbbPrintTemplateValue.TabIndex = 31
        '
        'wLblPrintTemplateTitle
        '
        Me.wLblPrintTemplateTitle.AutoSize = True
        Me.wLblPrintTemplateTitle.Font = New System.Drawing.Font("Verdana", 10.0!)
        Me.wLblPrintTemplateTitle.Location = New System.Drawing.Point(16, 67)
        Me.wLblPrintTemplateTitle.Name = "wLblPrintTemplateTitle"
        Me.wLblPrintTemplateTitle.Size = New System.Drawing.Size(85, 17)
        Me.wLblPrintTemplateTitle.TabIndex = 33
        Me.wLblPrintTemplateTitle.Text = "$Template:"
        '
        'wCbbPrintDeviceValue
        '
        Me.wCbbPrintDeviceValue.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.wCbbPrintDeviceValue.FormattingEnabled = True
        Me.wCbbPrintDeviceValue.Location = New System.Drawing.Point(165, 30)
        Me.wCbbPrintDeviceValue.Name = "wCbbPrintDeviceValue"
        Me.wCbbPrintDeviceValue.Size = New System.Drawing.Size(419, 26)
        Me.wCbbPrintDeviceValue.TabIndex = 30
        '
        'wLblPrintDeviceTitle
        '
        Me.wLblPrintDeviceTitle.AutoSize = True
        Me.wLblPrintDeviceTitle.Font = New System.Drawing.Font("Verdana", 10.0!)
        Me.wLblPrintDeviceTitle.Location = New System.Drawing.Point(16, 35)
        Me.wLblPrintDeviceTitle.Name = "wLblPrintDeviceTitle"
        Me.wLblPrintDeviceTitle.Size = New System.Drawing.Size(68, 17)
        Me.wLblPrintDeviceTitle.TabIndex = 32
        Me.wLblPrintDeviceTitle.Text = "$Device:"
        '
        'Test
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(600, 500)
        Me.Controls.Add(Me.wGrpTest)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Test"
        Me.pHeaderTitle = "BRIGHT-Net: Settings"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "$Test"
        Me.Controls.SetChildIndex(Me.wPnlHeader, 0)
        Me.Controls.SetChildIndex(Me.wPnlFooter, 0)
        Me.Controls.SetChildIndex(Me.Panel1, 0)
        Me.Controls.SetChildIndex(Me.wGrpTest, 0)
        Me.Panel1.ResumeLayout(False)
        Me.wGrpTest.ResumeLayout(False)
        Me.wGrpTest.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents wBtnBack As BRIGHT_Framework.NWindows.NControls.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents wGrpTest As System.Windows.Forms.GroupBox
    Friend WithEvents wBtnCancel As BRIGHT_Framework.NWindows.NControls.Button
    Friend WithEvents wBtnSend As BRIGHT_Framework.NWindows.NControls.Button
    Friend WithEvents wCbbPrintTemplateValue As System.Windows.Forms.ComboBox
    Friend WithEvents wLblPrintTemplateTitle As System.Windows.Forms.Label
    Friend WithEvents wCbbPrintDeviceValue As System.Windows.Forms.ComboBox
    Friend WithEvents wLblPrintDeviceTitle As System.Windows.Forms.Label
End Class
End Namespace
