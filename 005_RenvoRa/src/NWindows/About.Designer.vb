Imports BRIGHT_Framework.NWindows.NControls

Namespace NWindows
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class About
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(About))
        Me.wLblApplicationName = New System.Windows.Forms.Label()
        Me.wLblServerValue = New System.Windows.Forms.Label()
        Me.wLblAgentValue = New System.Windows.Forms.Label()
        Me.wLblAgentTitle = New System.Windows.Forms.Label()
        Me.wLblServerTitle = New System.Windows.Forms.Label()
        Me.Image1 = New BRIGHT_Framework.NWindows.NControls.Image(Me.components)
        Me.wBtnBack = New BRIGHT_Framework.NWindows.NControls.Button(Me.components)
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
        Me.wPnlHeader.Size = New System.Drawing.Size(596, 21)
        '
        'wLblApplicationName
        '
        Me.wLblApplicationName.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold)
        Me.wLblApplicationName.Location = New System.Drawing.Point(90, 270)
        Me.wLblApplicationName.Name = "wLblApplicationName"
        Me.wLblApplicationName.Size = New System.Drawing.Size(420, 20)
        Me.wLblApplicationName.TabIndex = 1
        Me.wLblApplicationName.Text = "BRIGHT-Net"
        Me.wLblApplicationName.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'wLblServerValue
        '
        Me.wLblServerValue.Font = New System.Drawing.Font("Verdana", 11.0!)
        Me.wLblServerValue.Location = New System.Drawing.Point(303, 305)
        Me.wLblServerValue.Name = "wLblServerValue"
        Me.wLblServerValue.Size = New System.Drawing.Size(210, 24)
        Me.wLblServerValue.TabIndex = 3
        Me.wLblServerValue.Text = "[Version]"
        Me.wLblServerValue.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'wLblAgentValue
        '
        Me.wLblAgentValue.Font = New System.Drawing.Font("Verdana", 11.0!)
        Me.wLblAgentValue.Location = New System.Drawing.Point(303, 335)
        Me.wLblAgentValue.Name = "wLblAgentValue"
        Me.wLblAgentValue.Size = New System.Drawing.Size(210, 24)
        Me.wLblAgentValue.TabIndex = 4
        Me.wLblAgentValue.Text = "[Version]"
        Me.wLblAgentValue.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'wLblAgentTitle
        '
        Me.wLblAgentTitle.Font = New System.Drawing.Font("Verdana", 11.0!)
        Me.wLblAgentTitle.Location = New System.Drawing.Point(87, 335)
        Me.wLblAgentTitle.Name = "wLblAgentTitle"
        Me.wLblAgentTitle.Size = New System.Drawing.Size(210, 24)
        Me.wLblAgentTitle.TabIndex = 6
        Me.wLblAgentTitle.Text = "$Agent:"
        Me.wLblAgentTitle.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'wLblServerTitle
        '
        Me.wLblServerTitle.Font = New System.Drawing.Font("Verdana", 11.0!)
        Me.wLblServerTitle.Location = New System.Drawing.Point(87, 305)
        Me.wLblServerTitle.Name = "wLblServerTitle"
        Me.wLblServerTitle.Size = New System.Drawing.Size(210, 24)
        Me.wLblServerTitle.TabIndex = 5
        Me.wLblServerTitle.Text = "$Server:"
        Me.wLblServerTitle.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Image1
        '
        Me.Image1.BackColor = System.Drawing.Color.White
        Me.Image1.Location = New System.Drawing.Point(90, 131)
        Me.Image1.Name = "Image1"
        Me.Image1.pImage = BRIGHT_Framework.NImages.Images.EImages.LOGO_BRIGHT
        Me.Image1.pTransparent = True
        Me.Image1.Size = New System.Drawing.Size(420, 122)
        Me.Image1.TabIndex = 8
        Me.Image1.Text = "wImgLogo"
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
        Me.wBtnBack.pImage = BRIGHT_Framework.NImages.Images.EImages.LEFT
        Me.wBtnBack.pIsDefault = False
        Me.wBtnBack.pPadding = 0
        Me.wBtnBack.pShadowEnabled = True
        Me.wBtnBack.pText = "$Back"
        Me.wBtnBack.Size = New System.Drawing.Size(50, 50)
        Me.wBtnBack.TabIndex = 15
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
        Me.Panel1.TabIndex = 16
        '
        'About
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(600, 500)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Image1)
        Me.Controls.Add(Me.wLblApplicationName)
        Me.Controls.Add(Me.wLblServerValue)
        Me.Controls.Add(Me.wLblAgentTitle)
        Me.Controls.Add(Me.wLblServerTitle)
        Me.Controls.Add(Me.wLblAgentValue)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "About"
        Me.pHeaderTitle = "BRIGHT-Net: About"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "$About"
        Me.Controls.SetChildIndex(Me.wPnlHeader, 0)
        Me.Controls.SetChildIndex(Me.wPnlFooter, 0)
        Me.Controls.SetChildIndex(Me.wLblAgentValue, 0)
        Me.Controls.SetChildIndex(Me.wLblServerTitle, 0)
        Me.Controls.SetChildIndex(Me.wLblAgentTitle, 0)
        Me.Controls.SetChildIndex(Me.wLblServerValue, 0)
        Me.Controls.SetChildIndex(Me.wLblApplicationName, 0)
        Me.Controls.SetChildIndex(Me.Image1, 0)
        Me.Controls.SetChildIndex(Me.Panel1, 0)
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents wLblApplicationName As System.Windows.Forms.Label
    Friend WithEvents wLblServerValue As System.Windows.Forms.Label
    Friend WithEvents wLblAgentValue As System.Windows.Forms.Label
    Friend WithEvents wLblAgentTitle As System.Windows.Forms.Label
    Friend WithEvents wLblServerTitle As System.Windows.Forms.Label
    Friend WithEvents Image1 As BRIGHT_Framework.NWindows.NControls.Image
    Friend WithEvents wBtnBack As BRIGHT_Framework.NWindows.NControls.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
End Class
End Namespace
