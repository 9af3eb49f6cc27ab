Namespace NWindows
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Clients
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Clients))
        Me.wIlsIcons = New System.Windows.Forms.ImageList(Me.components)
        Me.wPnlNavigation = New System.Windows.Forms.Panel()
        Me.wBtnNavigationRefresh = New BRIGHT_Framework.NWindows.NControls.Button(Me.components)
        Me.wBtnNavigationBack = New BRIGHT_Framework.NWindows.NControls.Button(Me.components)
        Me.wPnlOverview = New System.Windows.Forms.Panel()
        Me.wDgrOverview = New BRIGHT_Framework.NWindows.NControls.Grid()
        Me.wPnlNavigation.SuspendLayout()
        Me.wPnlOverview.SuspendLayout()
        CType(Me.wDgrOverview, System.ComponentModel.ISupportInitialize).BeginInit()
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
        'wIlsIcons
        '
        Me.wIlsIcons.ImageStream = CType(resources.GetObject("wIlsIcons.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.wIlsIcons.TransparentColor = System.Drawing.Color.Transparent
        Me.wIlsIcons.Images.SetKeyName(0, "Failed")
        Me.wIlsIcons.Images.SetKeyName(1, "Information")
        Me.wIlsIcons.Images.SetKeyName(2, "Warning")
        '
        'wPnlNavigation
        '
        Me.wPnlNavigation.Controls.Add(Me.wBtnNavigationRefresh)
        Me.wPnlNavigation.Controls.Add(Me.wBtnNavigationBack)
        Me.wPnlNavigation.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.wPnlNavigation.Location = New System.Drawing.Point(0, 424)
        Me.wPnlNavigation.Name = "wPnlNavigation"
        Me.wPnlNavigation.Padding = New System.Windows.Forms.Padding(5)
        Me.wPnlNavigation.Size = New System.Drawing.Size(600, 60)
        Me.wPnlNavigation.TabIndex = 15
        '
        'wBtnNavigationRefresh
        '
        Me.wBtnNavigationRefresh.Dock = System.Windows.Forms.DockStyle.Right
        Me.wBtnNavigationRefresh.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.wBtnNavigationRefresh.ForeColor = System.Drawing.Color.Black
        Me.wBtnNavigationRefresh.Location = New System.Drawing.Point(545, 5)
        Me.wBtnNavigationRefresh.Name = "wBtnNavigationRefresh"
        Me.wBtnNavigationRefresh.pBackgroundColorFrom = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.wBtnNavigationRefresh.pBackgroundColorUntil = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.wBtnNavigationRefresh.pBorderEnabled = True
        Me.wBtnNavigationRefresh.pEnableWait = True
        Me.wBtnNavigationRefresh.pHasFocus = False
        Me.wBtnNavigationRefresh.pImage = BRIGHT_Framework.NImages.Images.EImages.Refresh
        Me.wBtnNavigationRefresh.pIsDefault = False
        Me.wBtnNavigationRefresh.pPadding = 0
        Me.wBtnNavigationRefresh.pShadowEnabled = True
        Me.wBtnNavigationRefresh.pText = "$Refresh"
        Me.wBtnNavigationRefresh.Size = New System.Drawing.Size(50, 50)
        Me.wBtnNavigationRefresh.TabIndex = 16
        Me.wBtnNavigationRefresh.Text = "$Refresh"
        '
        'wBtnNavigationBack
        '
        Me.wBtnNavigationBack.Dock = System.Windows.Forms.DockStyle.Left
        Me.wBtnNavigationBack.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.wBtnNavigationBack.ForeColor = System.Drawing.Color.Black
        Me.wBtnNavigationBack.Location = New System.Drawing.Point(5, 5)
        Me.wBtnNavigationBack.Name = "wBtnNavigationBack"
        Me.wBtnNavigationBack.pBackgroundColorFrom = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.wBtnNavigationBack.pBackgroundColorUntil = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.wBtnNavigationBack.pBorderEnabled = True
        Me.wBtnNavigationBack.pEnableWait = True
        Me.wBtnNavigationBack.pHasFocus = False
        Me.wBtnNavigationBack.pImage = BRIGHT_Framework.NImages.Images.EImages.Left
        Me.wBtnNavigationBack.pIsDefault = False
        Me.wBtnNavigationBack.pPadding = 0
        Me.wBtnNavigationBack.pShadowEnabled = True
        Me.wBtnNavigationBack.pText = "$Back"
        Me.wBtnNavigationBack.Size = New System.Drawing.Size(50, 50)
        Me.wBtnNavigationBack.TabIndex = 15
        Me.wBtnNavigationBack.Text = "$Back"
        '
        'wPnlOverview
        '
        Me.wPnlOverview.Controls.Add(Me.wDgrOverview)
        Me.wPnlOverview.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wPnlOverview.Location = New System.Drawing.Point(0, 1)
        Me.wPnlOverview.Name = "wPnlOverview"
        Me.wPnlOverview.Padding = New System.Windows.Forms.Padding(5)
        Me.wPnlOverview.Size = New System.Drawing.Size(600, 423)
        Me.wPnlOverview.TabIndex = 16
        '
        'wDgrOverview
        '
        Me.wDgrOverview.CaptionVisible = False
        Me.wDgrOverview.DataMember = ""
        Me.wDgrOverview.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wDgrOverview.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.wDgrOverview.Location = New System.Drawing.Point(5, 5)
        Me.wDgrOverview.Name = "wDgrOverview"
        Me.wDgrOverview.pDataSource = Nothing
        Me.wDgrOverview.pEnableSingleSelect = False
        Me.wDgrOverview.pSelected = Nothing
        Me.wDgrOverview.Size = New System.Drawing.Size(590, 413)
        Me.wDgrOverview.TabIndex = 1
        '
        'Clients
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(600, 500)
        Me.Controls.Add(Me.wPnlOverview)
        Me.Controls.Add(Me.wPnlNavigation)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Clients"
        Me.pHeaderTitle = "BRIGHT-Net: Clients"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "$Clients"
        Me.Controls.SetChildIndex(Me.wPnlHeader, 0)
        Me.Controls.SetChildIndex(Me.wPnlFooter, 0)
        Me.Controls.SetChildIndex(Me.wPnlNavigation, 0)
        Me.Controls.SetChildIndex(Me.wPnlOverview, 0)
        Me.wPnlNavigation.ResumeLayout(False)
        Me.wPnlOverview.ResumeLayout(False)
        CType(Me.wDgrOverview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents wIlsIcons As System.Windows.Forms.ImageList
    Friend WithEvents wPnlNavigation As System.Windows.Forms.Panel
    Friend WithEvents wBtnNavigationBack As BRIGHT_Framework.NWindows.NControls.Button
    Friend WithEvents wPnlOverview As System.Windows.Forms.Panel
    Friend WithEvents wBtnNavigationRefresh As BRIGHT_Framework.NWindows.NControls.Button
    Friend WithEvents wDgrOverview As BRIGHT_Framework.NWindows.NControls.Grid
End Class
End Namespace
