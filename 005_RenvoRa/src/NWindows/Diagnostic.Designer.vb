Namespace NWindows
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Diagnostic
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
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Diagnostic))
		Me.wBtnBack = New BRIGHT_Framework.NWindows.NControls.Button(Me.components)
		Me.wBtnRefresh = New BRIGHT_Framework.NWindows.NControls.Button(Me.components)
		Me.Panel1 = New System.Windows.Forms.Panel()
		Me.wLblServiceState = New System.Windows.Forms.Label()
		Me.wImgServiceState = New BRIGHT_Framework.NWindows.NControls.Image(Me.components)
		Me.Panel2 = New System.Windows.Forms.Panel()
		Me.wLblFirewallState = New System.Windows.Forms.Label()
		Me.wImgFirewallState = New BRIGHT_Framework.NWindows.NControls.Image(Me.components)
		Me.Panel3 = New System.Windows.Forms.Panel()
		Me.wLblVersion01State = New System.Windows.Forms.Label()
		Me.wImgVersion01State = New BRIGHT_Framework.NWindows.NControls.Image(Me.components)
		Me.Panel4 = New System.Windows.Forms.Panel()
		Me.wLblVersion02State = New System.Windows.Forms.Label()
		Me.wImgVersion02State = New BRIGHT_Framework.NWindows.NControls.Image(Me.components)
		Me.Panel5 = New System.Windows.Forms.Panel()
		Me.wLblVersion03State = New System.Windows.Forms.Label()
		Me.wImgVersion03State = New BRIGHT_Framework.NWindows.NControls.Image(Me.components)
		Me.Panel6 = New System.Windows.Forms.Panel()
		Me.Panel1.SuspendLayout()
		Me.Panel2.SuspendLayout()
		Me.Panel3.SuspendLayout()
		Me.Panel4.SuspendLayout()
		Me.Panel5.SuspendLayout()
		Me.Panel6.SuspendLayout()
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
		Me.wBtnBack.pImage = BRIGHT_Framework.NImages.Images.EImages.Back
		Me.wBtnBack.pIsDefault = False
		Me.wBtnBack.pPadding = 0
		Me.wBtnBack.pShadowEnabled = True
		Me.wBtnBack.pText = "$Back"
		Me.wBtnBack.Size = New System.Drawing.Size(50, 50)
		Me.wBtnBack.TabIndex = 15
		Me.wBtnBack.Text = "$Back"
		'
		'wBtnRefresh
		'
		Me.wBtnRefresh.Dock = System.Windows.Forms.DockStyle.Right
		Me.wBtnRefresh.Font = New System.Drawing.Font("Tahoma", 8.0!)
		Me.wBtnRefresh.ForeColor = System.Drawing.Color.Black
		Me.wBtnRefresh.Location = New System.Drawing.Point(545, 5)
		Me.wBtnRefresh.Name = "wBtnRefresh"
		Me.wBtnRefresh.pBackgroundColorFrom = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(247, Byte), Integer))
		Me.wBtnRefresh.pBackgroundColorUntil = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(230, Byte), Integer))
		Me.wBtnRefresh.pBorderEnabled = True
		Me.wBtnRefresh.pEnableWait = True
		Me.wBtnRefresh.pHasFocus = False
		Me.wBtnRefresh.pImage = BRIGHT_Framework.NImages.Images.EImages.Refresh
		Me.wBtnRefresh.pIsDefault = False
		Me.wBtnRefresh.pPadding = 0
		Me.wBtnRefresh.pShadowEnabled = True
		Me.wBtnRefresh.pText = "$Refresh"
		Me.wBtnRefresh.Size = New System.Drawing.Size(50, 50)
		Me.wBtnRefresh.TabIndex = 18
		Me.wBtnRefresh.Text = "$Refresh"
		'
		'Panel1
		'
		Me.Panel1.Controls.Add(Me.wLblServiceState)
		Me.Panel1.Controls.Add(Me.wImgServiceState)
		Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
		Me.Panel1.Location = New System.Drawing.Point(0, 1)
		Me.Panel1.Name = "Panel1"
		Me.Panel1.Size = New System.Drawing.Size(600, 40)
		Me.Panel1.TabIndex = 21
		'
		'wLblServiceState
		'
		Me.wLblServiceState.Dock = System.Windows.Forms.DockStyle.Fill
		Me.wLblServiceState.Location = New System.Drawing.Point(30, 0)
		Me.wLblServiceState.Name = "wLblServiceState"
		Me.wLblServiceState.Size = New System.Drawing.Size(570, 40)
		Me.wLblServiceState.TabIndex = 20
		Me.wLblServiceState.Text = "$Service"
		Me.wLblServiceState.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'wImgServiceState
		'
		Me.wImgServiceState.BackColor = System.Drawing.Color.White
		Me.wImgServiceState.Dock = System.Windows.Forms.DockStyle.Left
		Me.wImgServiceState.Location = New System.Drawing.Point(0, 0)
		Me.wImgServiceState.Name = "wImgServiceState"
		Me.wImgServiceState.pImage = BRIGHT_Framework.NImages.Images.EImages.Created
		Me.wImgServiceState.pTransparent = True
		Me.wImgServiceState.Size = New System.Drawing.Size(30, 40)
		Me.wImgServiceState.TabIndex = 17
		Me.wImgServiceState.Text = "Image1"
		'
		'Panel2
		'
		Me.Panel2.Controls.Add(Me.wLblFirewallState)
		Me.Panel2.Controls.Add(Me.wImgFirewallState)
		Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
		Me.Panel2.Location = New System.Drawing.Point(0, 41)
		Me.Panel2.Name = "Panel2"
		Me.Panel2.Size = New System.Drawing.Size(600, 40)
		Me.Panel2.TabIndex = 22
		'
		'wLblFirewallState
		'
		Me.wLblFirewallState.Dock = System.Windows.Forms.DockStyle.Fill
		Me.wLblFirewallState.Location = New System.Drawing.Point(30, 0)
		Me.wLblFirewallState.Name = "wLblFirewallState"
		Me.wLblFirewallState.Size = New System.Drawing.Size(570, 40)
		Me.wLblFirewallState.TabIndex = 21
		Me.wLblFirewallState.Text = "$Firewall"
		Me.wLblFirewallState.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'wImgFirewallState
		'
		Me.wImgFirewallState.BackColor = System.Drawing.Color.White
		Me.wImgFirewallState.Dock = System.Windows.Forms.DockStyle.Left
		Me.wImgFirewallState.Location = New System.Drawing.Point(0, 0)
		Me.wImgFirewallState.Name = "wImgFirewallState"
		Me.wImgFirewallState.pImage = BRIGHT_Framework.NImages.Images.EImages.Created
		Me.wImgFirewallState.pTransparent = True
		Me.wImgFirewallState.Size = New System.Drawing.Size(30, 40)
		Me.wImgFirewallState.TabIndex = 18
		Me.wImgFirewallState.Text = "Image2"
		'
		'Panel3
		'
		Me.Panel3.Controls.Add(Me.wLblVersion01State)
		Me.Panel3.Controls.Add(Me.wImgVersion01State)
		Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
		Me.Panel3.Location = New System.Drawing.Point(0, 81)
		Me.Panel3.Name = "Panel3"
		Me.Panel3.Size = New System.Drawing.Size(600, 40)
		Me.Panel3.TabIndex = 23
		'
		'wLblVersion01State
		'
		Me.wLblVersion01State.Dock = System.Windows.Forms.DockStyle.Fill
		Me.wLblVersion01State.Location = New System.Drawing.Point(30, 0)
		Me.wLblVersion01State.Name = "wLblVersion01State"
		Me.wLblVersion01State.Size = New System.Drawing.Size(570, 40)
		Me.wLblVersion01State.TabIndex = 21
		Me.wLblVersion01State.Text = "$Version01"
		Me.wLblVersion01State.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'wImgVersion01State
		'
		Me.wImgVersion01State.BackColor = System.Drawing.Color.White
		Me.wImgVersion01State.Dock = System.Windows.Forms.DockStyle.Left
		Me.wImgVersion01State.Location = New System.Drawing.Point(0, 0)
		Me.wImgVersion01State.Name = "wImgVersion01State"
		Me.wImgVersion01State.pImage = BRIGHT_Framework.NImages.Images.EImages.Created
		Me.wImgVersion01State.pTransparent = True
		Me.wImgVersion01State.Size = New System.Drawing.Size(30, 40)
		Me.wImgVersion01State.TabIndex = 18
		Me.wImgVersion01State.Text = "Image2"
		'
		'Panel4
		'
		Me.Panel4.Controls.Add(Me.wLblVersion02State)
		Me.Panel4.Controls.Add(Me.wImgVersion02State)
		Me.Panel4.Dock = System.Windows.Forms.DockStyle.Top
		Me.Panel4.Location = New System.Drawing.Point(0, 121)
		Me.Panel4.Name = "Panel4"
		Me.Panel4.Size = New System.Drawing.Size(600, 40)
		Me.Panel4.TabIndex = 24
		'
		'wLblVersion02State
		'
		Me.wLblVersion02State.Dock = System.Windows.Forms.DockStyle.Fill
		Me.wLblVersion02State.Location = New System.Drawing.Point(30, 0)
		Me.wLblVersion02State.Name = "wLblVersion02State"
		Me.wLblVersion02State.Size = New System.Drawing.Size(570, 40)
		Me.wLblVersion02State.TabIndex = 21
		Me.wLblVersion02State.Text = "$Version02"
		Me.wLblVersion02State.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'wImgVersion02State
		'
		Me.wImgVersion02State.BackColor = System.Drawing.Color.White
		Me.wImgVersion02State.Dock = System.Windows.Forms.DockStyle.Left
		Me.wImgVersion02State.Location = New System.Drawing.Point(0, 0)
		Me.wImgVersion02State.Name = "wImgVersion02State"
		Me.wImgVersion02State.pImage = BRIGHT_Framework.NImages.Images.EImages.Created
		Me.wImgVersion02State.pTransparent = True
		Me.wImgVersion02State.Size = New System.Drawing.Size(30, 40)
		Me.wImgVersion02State.TabIndex = 18
		Me.wImgVersion02State.Text = "Image2"
		'
		'Panel5
		'
		Me.Panel5.Controls.Add(Me.wLblVersion03State)
		Me.Panel5.Controls.Add(Me.wImgVersion03State)
		Me.Panel5.Dock = System.Windows.Forms.DockStyle.Top
		Me.Panel5.Location = New System.Drawing.Point(0, 161)
		Me.Panel5.Name = "Panel5"
		Me.Panel5.Size = New System.Drawing.Size(600, 40)
		Me.Panel5.TabIndex = 25
		'
		'wLblVersion03State
		'
		Me.wLblVersion03State.Dock = System.Windows.Forms.DockStyle.Fill
		Me.wLblVersion03State.Location = New System.Drawing.Point(30, 0)
		Me.wLblVersion03State.Name = "wLblVersion03State"
		Me.wLblVersion03State.Size = New System.Drawing.Size(570, 40)
		Me.wLblVersion03State.TabIndex = 21
		Me.wLblVersion03State.Text = "$Version03"
		Me.wLblVersion03State.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'wImgVersion03State
		'
		Me.wImgVersion03State.BackColor = System.Drawing.Color.White
		Me.wImgVersion03State.Dock = System.Windows.Forms.DockStyle.Left
		Me.wImgVersion03State.Location = New System.Drawing.Point(0, 0)
		Me.wImgVersion03State.Name = "wImgVersion03State"
		Me.wImgVersion03State.pImage = BRIGHT_Framework.NImages.Images.EImages.Created
		Me.wImgVersion03State.pTransparent = True
		Me.wImgVersion03State.Size = New System.Drawing.Size(30, 40)
		Me.wImgVersion03State.TabIndex = 18
		Me.wImgVersion03State.Text = "Image2"
		'
		'Panel6
		'
		Me.Panel6.Controls.Add(Me.wBtnBack)
		Me.Panel6.Controls.Add(Me.wBtnRefresh)
		Me.Panel6.Dock = System.Windows.Forms.DockStyle.Bottom
		Me.Panel6.Location = New System.Drawing.Point(0, 424)
		Me.Panel6.Name = "Panel6"
		Me.Panel6.Padding = New System.Windows.Forms.Padding(5)
		Me.Panel6.Size = New System.Drawing.Size(600, 60)
		Me.Panel6.TabIndex = 26
		'
		'Diagnostic
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(600, 500)
		Me.Controls.Add(Me.Panel6)
		Me.Controls.Add(Me.Panel5)
		Me.Controls.Add(Me.Panel4)
		Me.Controls.Add(Me.Panel3)
		Me.Controls.Add(Me.Panel2)
		Me.Controls.Add(Me.Panel1)
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Name = "Diagnostic"
		Me.pHeaderTitle = "BRIGHT-Net: Diagnostic"
		Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "$Diagnostic"
		Me.Controls.SetChildIndex(Me.wPnlHeader, 0)
		Me.Controls.SetChildIndex(Me.wPnlFooter, 0)
		Me.Controls.SetChildIndex(Me.Panel1, 0)
		Me.Controls.SetChildIndex(Me.Panel2, 0)
		Me.Controls.SetChildIndex(Me.Panel3, 0)
		Me.Controls.SetChildIndex(Me.Panel4, 0)
		Me.Controls.SetChildIndex(Me.Panel5, 0)
		Me.Controls.SetChildIndex(Me.Panel6, 0)
		Me.Panel1.ResumeLayout(False)
		Me.Panel2.ResumeLayout(False)
		Me.Panel3.ResumeLayout(False)
		Me.Panel4.ResumeLayout(False)
		Me.Panel5.ResumeLayout(False)
		Me.Panel6.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub
	Friend WithEvents wBtnBack As BRIGHT_Framework.NWindows.NControls.Button
	Friend WithEvents wBtnRefresh As BRIGHT_Framework.NWindows.NControls.Button
	Friend WithEvents Panel1 As Panel
	Friend WithEvents wLblServiceState As Label
	Friend WithEvents wImgServiceState As BRIGHT_Framework.NWindows.NControls.Image
	Friend WithEvents Panel2 As Panel
	Friend WithEvents wLblFirewallState As Label
	Friend WithEvents wImgFirewallState As BRIGHT_Framework.NWindows.NControls.Image
	Friend WithEvents Panel3 As Panel
	Friend WithEvents wLblVersion01State As Label
	Friend WithEvents wImgVersion01State As BRIGHT_Framework.NWindows.NControls.Image
	Friend WithEvents Panel4 As Panel
	Friend WithEvents wLblVersion02State As Label
	Friend WithEvents wImgVersion02State As BRIGHT_Framework.NWindows.NControls.Image
	Friend WithEvents Panel5 As Panel
	Friend WithEvents wLblVersion03State As Label
	Friend WithEvents wImgVersion03State As BRIGHT_Framework.NWindows.NControls.Image
	Friend WithEvents Panel6 As Panel
End Class
End Namespace
