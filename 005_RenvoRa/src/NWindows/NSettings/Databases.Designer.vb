Namespace NWindows.NSettings
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Databases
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Databases))
        Me.wGbxOverview = New System.Windows.Forms.GroupBox
        Me.wDgrOverview = New BRIGHT_Framework.NWindows.NControls.Grid
        Me.wBtnBack = New BRIGHT_Framework.NWindows.NControls.Button(Me.components)
        Me.wPnlNavigation = New System.Windows.Forms.Panel
        Me.wGbxOverview.SuspendLayout()
        CType(Me.wDgrOverview, System.ComponentModel.ISupportInitialize).BeginInit()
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
        'wGbxOverview
        '
        Me.wGbxOverview.Controls.Add(Me.wDgrOverview)
        Me.wGbxOverview.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wGbxOverview.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.wGbxOverview.Location = New System.Drawing.Point(0, 1)
        Me.wGbxOverview.Name = "wGbxOverview"
        Me.wGbxOverview.Size = New System.Drawing.Size(600, 423)
        Me.wGbxOverview.TabIndex = 1
        Me.wGbxOverview.TabStop = False
        Me.wGbxOverview.Text = "$Overview"
        '
        'wDgrOverview
        '
        Me.wDgrOverview.CaptionVisible = False
        Me.wDgrOverview.DataMember = ""
        Me.wDgrOverview.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wDgrOverview.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.wDgrOverview.Location = New System.Drawing.Point(3, 23)
        Me.wDgrOverview.Name = "wDgrOverview"
        Me.wDgrOverview.pDataSource = Nothing
        Me.wDgrOverview.pEnableSingleSelect = False
        Me.wDgrOverview.pSelected = Nothing
        Me.wDgrOverview.Size = New System.Drawing.Size(594, 397)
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
        Me.wBtnBack.pImage = BRIGHT_Framework.NImages.Images.EImages.Left_Blue_32x32
        Me.wBtnBack.pIsDefault = False
        Me.wBtnBack.pPadding = 0
        Me.wBtnBack.pShadowEnabled = True
        Me.wBtnBack.pText = "$Back"
        Me.wBtnBack.Size = New System.Drawing.Size(50, 50)
        Me.wBtnBack.TabIndex = 0
        Me.wBtnBack.Text = "$Back"
        '
        'wPnlNavigation
        '
        Me.wPnlNavigation.Controls.Add(Me.wBtnBack)
        Me.wPnlNavigation.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.wPnlNavigation.Location = New System.Drawing.Point(0, 424)
        Me.wPnlNavigation.Name = "wPnlNavigation"
        Me.wPnlNavigation.Padding = New System.Windows.Forms.Padding(5)
        Me.wPnlNavigation.Size = New System.Drawing.Size(600, 60)
        Me.wPnlNavigation.TabIndex = 18
        '
        'Databases
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(600, 500)
        Me.Controls.Add(Me.wGbxOverview)
        Me.Controls.Add(Me.wPnlNavigation)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Databases"
        Me.pHeaderTitle = "BRIGHT-Net: Settings"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "$Databases"
        Me.Controls.SetChildIndex(Me.wPnlHeader, 0)
        Me.Controls.SetChildIndex(Me.wPnlFooter, 0)
        Me.Controls.SetChildIndex(Me.wPnlNavigation, 0)
        Me.Controls.SetChildIndex(Me.wGbxOverview, 0)
        Me.wGbxOverview.ResumeLayout(False)
        CType(Me.wDgrOverview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.wPnlNavigation.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents wGbxOverview As System.Windows.Forms.GroupBox
    Friend WithEvents wDgrOverview As BRIGHT_Framework.NWindows.NControls.Grid
    Friend WithEvents wBtnBack As BRIGHT_Framework.NWindows.NControls.Button
    Friend WithEvents wPnlNavigation As System.Windows.Forms.Panel
End Class
End Namespace
