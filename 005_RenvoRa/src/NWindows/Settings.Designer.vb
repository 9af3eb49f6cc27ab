Namespace NWindows
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Settings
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Settings))
        Me.wBtnPrintTemplate = New BRIGHT_Framework.NWindows.NControls.Button(Me.components)
        Me.wBtnWeighDevice = New BRIGHT_Framework.NWindows.NControls.Button(Me.components)
        Me.wBtnPrintDevice = New BRIGHT_Framework.NWindows.NControls.Button(Me.components)
        Me.wBtnGeneral = New BRIGHT_Framework.NWindows.NControls.Button(Me.components)
        Me.wBtnBack = New BRIGHT_Framework.NWindows.NControls.Button(Me.components)
        Me.wImgLogo = New BRIGHT_Framework.NWindows.NControls.Image(Me.components)
        Me.wLblApplicationName = New System.Windows.Forms.Label()
        Me.wBtnDatabases = New BRIGHT_Framework.NWindows.NControls.Button(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel()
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
        'wBtnPrintTemplate
        '
        Me.wBtnPrintTemplate.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.wBtnPrintTemplate.ForeColor = System.Drawing.Color.Black
        Me.wBtnPrintTemplate.Location = New System.Drawing.Point(248, 198)
        Me.wBtnPrintTemplate.Name = "wBtnPrintTemplate"
        Me.wBtnPrintTemplate.pBackgroundColorFrom = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.wBtnPrintTemplate.pBackgroundColorUntil = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.wBtnPrintTemplate.pBorderEnabled = True
        Me.wBtnPrintTemplate.pEnableWait = True
        Me.wBtnPrintTemplate.pHasFocus = False
        Me.wBtnPrintTemplate.pImage = BRIGHT_Framework.NImages.Images.EImages.Printer
        Me.wBtnPrintTemplate.pIsDefault = False
        Me.wBtnPrintTemplate.pPadding = 0
        Me.wBtnPrintTemplate.pShadowEnabled = True
        Me.wBtnPrintTemplate.pText = "$Print template"
        Me.wBtnPrintTemplate.Size = New System.Drawing.Size(100, 100)
        Me.wBtnPrintTemplate.TabIndex = 26
        Me.wBtnPrintTemplate.Text = "$Print template"
        '
        'wBtnWeighDevice
        '
        Me.wBtnWeighDevice.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.wBtnWeighDevice.ForeColor = System.Drawing.Color.Black
        Me.wBtnWeighDevice.Location = New System.Drawing.Point(354, 198)
        Me.wBtnWeighDevice.Name = "wBtnWeighDevice"
        Me.wBtnWeighDevice.pBackgroundColorFrom = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.wBtnWeighDevice.pBackgroundColorUntil = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.wBtnWeighDevice.pBorderEnabled = True
        Me.wBtnWeighDevice.pEnableWait = True
        Me.wBtnWeighDevice.pHasFocus = False
        Me.wBtnWeighDevice.pImage = BRIGHT_Framework.NImages.Images.EImages.Box
        Me.wBtnWeighDevice.pIsDefault = False
        Me.wBtnWeighDevice.pPadding = 0
        Me.wBtnWeighDevice.pShadowEnabled = True
        Me.wBtnWeighDevice.pText = "$Weigh device"
        Me.wBtnWeighDevice.Size = New System.Drawing.Size(100, 100)
        Me.wBtnWeighDevice.TabIndex = 25
        Me.wBtnWeighDevice.Text = "$Weigh device"
        '
        'wBtnPrintDevice
        '
        Me.wBtnPrintDevice.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.wBtnPrintDevice.ForeColor = System.Drawing.Color.Black
        Me.wBtnPrintDevice.Location = New System.Drawing.Point(142, 198)
        Me.wBtnPrintDevice.Name = "wBtnPrintDevice"
        Me.wBtnPrintDevice.pBackgroundColorFrom = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.wBtnPrintDevice.pBackgroundColorUntil = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.wBtnPrintDevice.pBorderEnabled = True
        Me.wBtnPrintDevice.pEnableWait = True
        Me.wBtnPrintDevice.pHasFocus = False
        Me.wBtnPrintDevice.pImage = BRIGHT_Framework.NImages.Images.EImages.Customer_Card
        Me.wBtnPrintDevice.pIsDefault = False
        Me.wBtnPrintDevice.pPadding = 0
        Me.wBtnPrintDevice.pShadowEnabled = True
        Me.wBtnPrintDevice.pText = "$Print device"
        Me.wBtnPrintDevice.Size = New System.Drawing.Size(100, 100)
        Me.wBtnPrintDevice.TabIndex = 24
        Me.wBtnPrintDevice.Text = "$Print device"
        '
        'wBtnGeneral
        '
        Me.wBtnGeneral.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.wBtnGeneral.ForeColor = System.Drawing.Color.Black
        Me.wBtnGeneral.Location = New System.Drawing.Point(36, 198)
        Me.wBtnGeneral.Name = "wBtnGeneral"
        Me.wBtnGeneral.pBackgroundColorFrom = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.wBtnGeneral.pBackgroundColorUntil = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.wBtnGeneral.pBorderEnabled = True
        Me.wBtnGeneral.pEnableWait = True
        Me.wBtnGeneral.pHasFocus = False
        Me.wBtnGeneral.pImage = BRIGHT_Framework.NImages.Images.EImages.Settings
        Me.wBtnGeneral.pIsDefault = False
        Me.wBtnGeneral.pPadding = 0
        Me.wBtnGeneral.pShadowEnabled = True
        Me.wBtnGeneral.pText = "$General"
        Me.wBtnGeneral.Size = New System.Drawing.Size(100, 100)
        Me.wBtnGeneral.TabIndex = 23
        Me.wBtnGeneral.Text = "$General"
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
        Me.wBtnBack.pImage = BRIGHT_Framework.NImages.Images.EImages.back
        Me.wBtnBack.pIsDefault = False
        Me.wBtnBack.pPadding = 0
        Me.wBtnBack.pShadowEnabled = True
        Me.wBtnBack.pText = "$Back"
        Me.wBtnBack.Size = New System.Drawing.Size(50, 50)
        Me.wBtnBack.TabIndex = 22
        Me.wBtnBack.Text = "$Back"
        '
        'wImgLogo
        '
        Me.wImgLogo.BackColor = System.Drawing.Color.White
        Me.wImgLogo.Location = New System.Drawing.Point(90, 36)
        Me.wImgLogo.Name = "wImgLogo"
        Me.wImgLogo.pImage = BRIGHT_Framework.NImages.Images.EImages.bright_net_shadow_completo_128
        Me.wImgLogo.pTransparent = True
        Me.wImgLogo.Size = New System.Drawing.Size(420, 122)
        Me.wImgLogo.TabIndex = 21
        Me.wImgLogo.Text = "wImgLogo"
        '
        'wLblApplicationName
        '
        Me.wLblApplicationName.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold)
        Me.wLblApplicationName.Location = New System.Drawing.Point(90, 175)
        Me.wLblApplicationName.Name = "wLblApplicationName"
        Me.wLblApplicationName.Size = New System.Drawing.Size(420, 20)
        Me.wLblApplicationName.TabIndex = 20
        Me.wLblApplicationName.Text = "BRIGHT-Net"
        Me.wLblApplicationName.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'wBtnDatabases
        '
        Me.wBtnDatabases.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.wBtnDatabases.ForeColor = System.Drawing.Color.Black
        Me.wBtnDatabases.Location = New System.Drawing.Point(460, 198)
        Me.wBtnDatabases.Name = "wBtnDatabases"
        Me.wBtnDatabases.pBackgroundColorFrom = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.wBtnDatabases.pBackgroundColorUntil = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.wBtnDatabases.pBorderEnabled = True
        Me.wBtnDatabases.pEnableWait = True
        Me.wBtnDatabases.pHasFocus = False
        Me.wBtnDatabases.pImage = BRIGHT_Framework.NImages.Images.EImages.database_storage
        Me.wBtnDatabases.pIsDefault = False
        Me.wBtnDatabases.pPadding = 0
        Me.wBtnDatabases.pShadowEnabled = True
        Me.wBtnDatabases.pText = "$databases"
        Me.wBtnDatabases.Size = New System.Drawing.Size(100, 100)
        Me.wBtnDatabases.TabIndex = 27
        Me.wBtnDatabases.Text = "$databases"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.wBtnBack)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 424)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Padding = New System.Windows.Forms.Padding(5)
        Me.Panel1.Size = New System.Drawing.Size(600, 60)
        Me.Panel1.TabIndex = 28
        '
        'Settings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(600, 500)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.wBtnDatabases)
        Me.Controls.Add(Me.wBtnPrintTemplate)
        Me.Controls.Add(Me.wBtnWeighDevice)
        Me.Controls.Add(Me.wBtnPrintDevice)
        Me.Controls.Add(Me.wBtnGeneral)
        Me.Controls.Add(Me.wImgLogo)
        Me.Controls.Add(Me.wLblApplicationName)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Settings"
        Me.pHeaderTitle = "$Settings"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "$Settings"
        Me.Controls.SetChildIndex(Me.wPnlHeader, 0)
        Me.Controls.SetChildIndex(Me.wPnlFooter, 0)
        Me.Controls.SetChildIndex(Me.wLblApplicationName, 0)
        Me.Controls.SetChildIndex(Me.wImgLogo, 0)
        Me.Controls.SetChildIndex(Me.wBtnGeneral, 0)
        Me.Controls.SetChildIndex(Me.wBtnPrintDevice, 0)
        Me.Controls.SetChildIndex(Me.wBtnWeighDevice, 0)
        Me.Controls.SetChildIndex(Me.wBtnPrintTemplate, 0)
        Me.Controls.SetChildIndex(Me.wBtnDatabases, 0)
        Me.Controls.SetChildIndex(Me.Panel1, 0)
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents wBtnPrintTemplate As BRIGHT_Framework.NWindows.NControls.Button
    Friend WithEvents wBtnWeighDevice As BRIGHT_Framework.NWindows.NControls.Button
    Friend WithEvents wBtnPrintDevice As BRIGHT_Framework.NWindows.NControls.Button
    Friend WithEvents wBtnGeneral As BRIGHT_Framework.NWindows.NControls.Button
    Friend WithEvents wBtnBack As BRIGHT_Framework.NWindows.NControls.Button
    Friend WithEvents wImgLogo As BRIGHT_Framework.NWindows.NControls.Image
    Friend WithEvents wLblApplicationName As System.Windows.Forms.Label
    Friend WithEvents wBtnDatabases As BRIGHT_Framework.NWindows.NControls.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
End Class
End Namespace
