Namespace NWindows
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Menu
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Menu))
        Me.wImgLogo = New BRIGHT_Framework.NWindows.NControls.Image(Me.components)
        Me.wLblApplicationName = New System.Windows.Forms.Label()
        Me.wBtnMonitor = New BRIGHT_Framework.NWindows.NControls.Button(Me.components)
        Me.wBtnClients = New BRIGHT_Framework.NWindows.NControls.Button(Me.components)
        Me.wBtnSettings = New BRIGHT_Framework.NWindows.NControls.Button(Me.components)
        Me.wBtnAbout = New BRIGHT_Framework.NWindows.NControls.Button(Me.components)
        Me.wPnlNavigation = New System.Windows.Forms.Panel()
        Me.wBtnExit = New BRIGHT_Framework.NWindows.NControls.Button(Me.components)
        Me.wPnlNavigation.SuspendLayout()
        Me.SuspendLayout()
        '
        'wPnlFooter
        '
        Me.wPnlFooter.Location = New System.Drawing.Point(0, 484)
        '
        'wPnlHeader
        '
        Me.wPnlHeader.Size = New System.Drawing.Size(596, 21)
        '
        'wImgLogo
        '
        Me.wImgLogo.BackColor = System.Drawing.Color.White
        Me.wImgLogo.Location = New System.Drawing.Point(90, 36)
        Me.wImgLogo.Name = "wImgLogo"
        Me.wImgLogo.pImage = BRIGHT_Framework.NImages.Images.EImages.BRIGHT_Framework
        Me.wImgLogo.pTransparent = True
        Me.wImgLogo.Size = New System.Drawing.Size(420, 122)
        Me.wImgLogo.TabIndex = 14
        Me.wImgLogo.Text = "wImgLogo"
        '
        'wLblApplicationName
        '
        Me.wLblApplicationName.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold)
        Me.wLblApplicationName.Location = New System.Drawing.Point(90, 175)
        Me.wLblApplicationName.Name = "wLblApplicationName"
        Me.wLblApplicationName.Size = New System.Drawing.Size(420, 20)
        Me.wLblApplicationName.TabIndex = 13
        Me.wLblApplicationName.Text = "BRIGHT-Net"
        Me.wLblApplicationName.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'wBtnMonitor
        '
        Me.wBtnMonitor.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.wBtnMonitor.ForeColor = System.Drawing.Color.Black
        Me.wBtnMonitor.Location = New System.Drawing.Point(90, 210)
        Me.wBtnMonitor.Name = "wBtnMonitor"
        Me.wBtnMonitor.pBackgroundColorFrom = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.wBtnMonitor.pBackgroundColorUntil = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.wBtnMonitor.pBorderEnabled = True
        Me.wBtnMonitor.pEnableWait = True
        Me.wBtnMonitor.pHasFocus = False
        Me.wBtnMonitor.pImage = BRIGHT_Framework.NImages.Images.EImages.Monitor
        Me.wBtnMonitor.pIsDefault = False
        Me.wBtnMonitor.pPadding = 0
        Me.wBtnMonitor.pShadowEnabled = True
        Me.wBtnMonitor.pText = "$Monitor"
        Me.wBtnMonitor.Size = New System.Drawing.Size(100, 100)
        Me.wBtnMonitor.TabIndex = 15
        Me.wBtnMonitor.Text = "$Monitor"
        '
        'wBtnClients
        '
        Me.wBtnClients.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.wBtnClients.ForeColor = System.Drawing.Color.Black
        Me.wBtnClients.Location = New System.Drawing.Point(196, 210)
        Me.wBtnClients.Name = "wBtnClients"
        Me.wBtnClients.pBackgroundColorFrom = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.wBtnClients.pBackgroundColorUntil = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.wBtnClients.pBorderEnabled = True
        Me.wBtnClients.pEnableWait = True
        Me.wBtnClients.pHasFocus = False
        Me.wBtnClients.pImage = BRIGHT_Framework.NImages.Images.EImages.Computers
        Me.wBtnClients.pIsDefault = False
        Me.wBtnClients.pPadding = 0
        Me.wBtnClients.pShadowEnabled = True
        Me.wBtnClients.pText = "$Clients"
        Me.wBtnClients.Size = New System.Drawing.Size(100, 100)
        Me.wBtnClients.TabIndex = 16
        Me.wBtnClients.Text = "$Clients"
        '
        'wBtnSettings
        '
        Me.wBtnSettings.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.wBtnSettings.ForeColor = System.Drawing.Color.Black
        Me.wBtnSettings.Location = New System.Drawing.Point(302, 210)
        Me.wBtnSettings.Name = "wBtnSettings"
        Me.wBtnSettings.pBackgroundColorFrom = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.wBtnSettings.pBackgroundColorUntil = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.wBtnSettings.pBorderEnabled = True
        Me.wBtnSettings.pEnableWait = True
        Me.wBtnSettings.pHasFocus = False
        Me.wBtnSettings.pImage = BRIGHT_Framework.NImages.Images.EImages.Settings
        Me.wBtnSettings.pIsDefault = False
        Me.wBtnSettings.pPadding = 0
        Me.wBtnSettings.pShadowEnabled = True
        Me.wBtnSettings.pText = "$Settings"
        Me.wBtnSettings.Size = New System.Drawing.Size(100, 100)
        Me.wBtnSettings.TabIndex = 17
        Me.wBtnSettings.Text = "$Settings"
        '
        'wBtnAbout
        '
        Me.wBtnAbout.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.wBtnAbout.ForeColor = System.Drawing.Color.Black
        Me.wBtnAbout.Location = New System.Drawing.Point(408, 210)
        Me.wBtnAbout.Name = "wBtnAbout"
        Me.wBtnAbout.pBackgroundColorFrom = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.wBtnAbout.pBackgroundColorUntil = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.wBtnAbout.pBorderEnabled = True
        Me.wBtnAbout.pEnableWait = True
        Me.wBtnAbout.pHasFocus = False
        Me.wBtnAbout.pImage = BRIGHT_Framework.NImages.Images.EImages.About
        Me.wBtnAbout.pIsDefault = False
        Me.wBtnAbout.pPadding = 0
        Me.wBtnAbout.pShadowEnabled = True
        Me.wBtnAbout.pText = "$About"
        Me.wBtnAbout.Size = New System.Drawing.Size(100, 100)
        Me.wBtnAbout.TabIndex = 19
        Me.wBtnAbout.Text = "$About"
        '
        'wPnlNavigation
        '
        Me.wPnlNavigation.Controls.Add(Me.wBtnExit)
        Me.wPnlNavigation.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.wPnlNavigation.Location = New System.Drawing.Point(0, 424)
        Me.wPnlNavigation.Name = "wPnlNavigation"
        Me.wPnlNavigation.Padding = New System.Windows.Forms.Padding(5)
        Me.wPnlNavigation.Size = New System.Drawing.Size(600, 60)
        Me.wPnlNavigation.TabIndex = 20
        '
        'wBtnExit
        '
        Me.wBtnExit.Dock = System.Windows.Forms.DockStyle.Left
        Me.wBtnExit.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.wBtnExit.ForeColor = System.Drawing.Color.Black
        Me.wBtnExit.Location = New System.Drawing.Point(5, 5)
        Me.wBtnExit.Name = "wBtnExit"
        Me.wBtnExit.pBackgroundColorFrom = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.wBtnExit.pBackgroundColorUntil = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.wBtnExit.pBorderEnabled = True
        Me.wBtnExit.pEnableWait = True
        Me.wBtnExit.pHasFocus = False
        Me.wBtnExit.pImage = BRIGHT_Framework.NImages.Images.EImages.[Exit]
        Me.wBtnExit.pIsDefault = False
        Me.wBtnExit.pPadding = 0
        Me.wBtnExit.pShadowEnabled = True
        Me.wBtnExit.pText = "$Exit"
        Me.wBtnExit.Size = New System.Drawing.Size(50, 50)
        Me.wBtnExit.TabIndex = 21
        Me.wBtnExit.Text = "$Exit"
        '
        'Menu
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(600, 500)
        Me.Controls.Add(Me.wPnlNavigation)
        Me.Controls.Add(Me.wBtnAbout)
        Me.Controls.Add(Me.wBtnSettings)
        Me.Controls.Add(Me.wBtnClients)
        Me.Controls.Add(Me.wBtnMonitor)
        Me.Controls.Add(Me.wImgLogo)
        Me.Controls.Add(Me.wLblApplicationName)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Menu"
        Me.pHeaderTitle = "BRIGHT-Net: Menu"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "$Menu"
        Me.Controls.SetChildIndex(Me.wPnlHeader, 0)
        Me.Controls.SetChildIndex(Me.wPnlFooter, 0)
        Me.Controls.SetChildIndex(Me.wLblApplicationName, 0)
        Me.Controls.SetChildIndex(Me.wImgLogo, 0)
        Me.Controls.SetChildIndex(Me.wBtnMonitor, 0)
        Me.Controls.SetChildIndex(Me.wBtnClients, 0)
        Me.Controls.SetChildIndex(Me.wBtnSettings, 0)
        Me.Controls.SetChildIndex(Me.wBtnAbout, 0)
        Me.Controls.SetChildIndex(Me.wPnlNavigation, 0)
        Me.wPnlNavigation.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents wImgLogo As BRIGHT_Framework.NWindows.NControls.Image
    Friend WithEvents wLblApplicationName As System.Windows.Forms.Label
    Friend WithEvents wBtnMonitor As BRIGHT_Framework.NWindows.NControls.Button
    Friend WithEvents wBtnClients As BRIGHT_Framework.NWindows.NControls.Button
    Friend WithEvents wBtnSettings As BRIGHT_Framework.NWindows.NControls.Button
    Friend WithEvents wBtnAbout As BRIGHT_Framework.NWindows.NControls.Button
    Friend WithEvents wPnlNavigation As System.Windows.Forms.Panel
    Friend WithEvents wBtnExit As BRIGHT_Framework.NWindows.NControls.Button
End Class
End Namespace
