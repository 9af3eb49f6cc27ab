Namespace BRIGHT_Framework.NWindows.NForms.NTemplates
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Message
    Inherits BRIGHT_Framework.NWindows.NForms.NTemplates.Base

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.wPnlNavigation = New BRIGHT_Framework.NWindows.NControls.Panel()
        Me.wBtnOk = New BRIGHT_Framework.NWindows.NControls.Button(Me.components)
        Me.wBtnYes = New BRIGHT_Framework.NWindows.NControls.Button(Me.components)
        Me.wBtnNo = New BRIGHT_Framework.NWindows.NControls.Button(Me.components)
        Me.wPnlMessage = New BRIGHT_Framework.NWindows.NControls.Panel()
        Me.wLblMessage = New System.Windows.Forms.Label()
        Me.wPnlIcon = New BRIGHT_Framework.NWindows.NControls.Panel()
        Me.wImgState = New BRIGHT_Framework.NWindows.NControls.Image(Me.components)
        Me.wPnlWhiteSpace = New BRIGHT_Framework.NWindows.NControls.Panel()
        Me.wPnlNavigation.SuspendLayout()
        Me.wPnlMessage.SuspendLayout()
        Me.wPnlIcon.SuspendLayout()
        Me.SuspendLayout()
        '
        'wPnlFooter
        '
        Me.wPnlFooter.Location = New System.Drawing.Point(0, 304)
        Me.wPnlFooter.Size = New System.Drawing.Size(240, 15)
        '
        'wPnlHeader
        '
        Me.wPnlHeader.Location = New System.Drawing.Point(0, 131)
        Me.wPnlHeader.Size = New System.Drawing.Size(240, 21)
        '
        'wPnlNavigation
        '
        Me.wPnlNavigation.Controls.Add(Me.wBtnOk)
        Me.wPnlNavigation.Controls.Add(Me.wBtnYes)
        Me.wPnlNavigation.Controls.Add(Me.wBtnNo)
        Me.wPnlNavigation.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.wPnlNavigation.Location = New System.Drawing.Point(0, 219)
        Me.wPnlNavigation.Name = "wPnlNavigation"
        Me.wPnlNavigation.pHeight = Nothing
        Me.wPnlNavigation.pWidth = Nothing
        Me.wPnlNavigation.Size = New System.Drawing.Size(240, 100)
        Me.wPnlNavigation.TabIndex = 4
        '
        'wBtnOk
        '
        Me.wBtnOk.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wBtnOk.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.wBtnOk.ForeColor = System.Drawing.Color.Black
        Me.wBtnOk.Location = New System.Drawing.Point(79, 0)
        Me.wBtnOk.Name = "wBtnOk"
        Me.wBtnOk.pBackgroundColorFrom = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.wBtnOk.pBackgroundColorUntil = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.wBtnOk.pBorderEnabled = True
        Me.wBtnOk.pEnableWait = False
        Me.wBtnOk.pHasFocus = False
        Me.wBtnOk.pImage = BRIGHT_Framework.NImages.Images.EImages.CHECK
        Me.wBtnOk.pIsDefault = False
        Me.wBtnOk.pPadding = 10
        Me.wBtnOk.pShadowEnabled = True
        Me.wBtnOk.pText = "$Ok"
        Me.wBtnOk.Size = New System.Drawing.Size(81, 100)
        Me.wBtnOk.TabIndex = 3
        Me.wBtnOk.Text = "$Ok"
        '
        'wBtnYes
        '
        Me.wBtnYes.Dock = System.Windows.Forms.DockStyle.Right
        Me.wBtnYes.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.wBtnYes.ForeColor = System.Drawing.Color.Black
        Me.wBtnYes.Location = New System.Drawing.Point(160, 0)
        Me.wBtnYes.Name = "wBtnYes"
        Me.wBtnYes.pBackgroundColorFrom = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.wBtnYes.pBackgroundColorUntil = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.wBtnYes.pBorderEnabled = True
        Me.wBtnYes.pEnableWait = False
        Me.wBtnYes.pHasFocus = False
        Me.wBtnYes.pImage = BRIGHT_Framework.NImages.Images.EImages.CHECK
        Me.wBtnYes.pIsDefault = False
        Me.wBtnYes.pPadding = 10
        Me.wBtnYes.pShadowEnabled = True
        Me.wBtnYes.pText = "$Yes"
        Me.wBtnYes.Size = New System.Drawing.Size(80, 100)
        Me.wBtnYes.TabIndex = 4
        Me.wBtnYes.Text = "$Yes"
        '
        'wBtnNo
        '
        Me.wBtnNo.Dock = System.Windows.Forms.DockStyle.Left
        Me.wBtnNo.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.wBtnNo.ForeColor = System.Drawing.Color.Black
        Me.wBtnNo.Location = New System.Drawing.Point(0, 0)
        Me.wBtnNo.Name = "wBtnNo"
        Me.wBtnNo.pBackgroundColorFrom = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.wBtnNo.pBackgroundColorUntil = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.wBtnNo.pBorderEnabled = True
        Me.wBtnNo.pEnableWait = False
        Me.wBtnNo.pHasFocus = False
        Me.wBtnNo.pImage = BRIGHT_Framework.NImages.Images.EImages.CROSS
        Me.wBtnNo.pIsDefault = False
        Me.wBtnNo.pPadding = 10
        Me.wBtnNo.pShadowEnabled = True
        Me.wBtnNo.pText = "$No"
        Me.wBtnNo.Size = New System.Drawing.Size(79, 100)
        Me.wBtnNo.TabIndex = 1
        Me.wBtnNo.Text = "$No"
        '
        'wPnlMessage
        '
        Me.wPnlMessage.Controls.Add(Me.wLblMessage)
        Me.wPnlMessage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wPnlMessage.Location = New System.Drawing.Point(0, 125)
        Me.wPnlMessage.Name = "wPnlMessage"
        Me.wPnlMessage.pHeight = Nothing
        Me.wPnlMessage.pWidth = Nothing
        Me.wPnlMessage.Size = New System.Drawing.Size(240, 94)
        Me.wPnlMessage.TabIndex = 5
        '
        'wLblMessage
        '
        Me.wLblMessage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wLblMessage.Location = New System.Drawing.Point(0, 0)
        Me.wLblMessage.Name = "wLblMessage"
        Me.wLblMessage.Size = New System.Drawing.Size(240, 94)
        Me.wLblMessage.TabIndex = 0
        Me.wLblMessage.Text = "-"
        Me.wLblMessage.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'wPnlIcon
        '
        Me.wPnlIcon.Controls.Add(Me.wImgState)
        Me.wPnlIcon.Dock = System.Windows.Forms.DockStyle.Top
        Me.wPnlIcon.Location = New System.Drawing.Point(0, 25)
        Me.wPnlIcon.Name = "wPnlIcon"
        Me.wPnlIcon.pHeight = Nothing
        Me.wPnlIcon.pWidth = Nothing
        Me.wPnlIcon.Size = New System.Drawing.Size(240, 100)
        Me.wPnlIcon.TabIndex = 6
        '
        'wImgState
        '
        Me.wImgState.BackColor = System.Drawing.Color.White
        Me.wImgState.Location = New System.Drawing.Point(70, 0)
        Me.wImgState.Name = "wImgState"
        Me.wImgState.pImage = BRIGHT_Framework.NImages.Images.EImages.SHIELDOK
        Me.wImgState.pTransparent = True
        Me.wImgState.Size = New System.Drawing.Size(100, 100)
        Me.wImgState.TabIndex = 2
        Me.wImgState.TabStop = False
        '
        'wPnlWhiteSpace
        '
        Me.wPnlWhiteSpace.Dock = System.Windows.Forms.DockStyle.Top
        Me.wPnlWhiteSpace.Location = New System.Drawing.Point(0, 1)
        Me.wPnlWhiteSpace.Name = "wPnlWhiteSpace"
        Me.wPnlWhiteSpace.pHeight = Nothing
        Me.wPnlWhiteSpace.pWidth = Nothing
        Me.wPnlWhiteSpace.Size = New System.Drawing.Size(240, 24)
        Me.wPnlWhiteSpace.TabIndex = 7
        '
        'Message
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(240, 320)
        Me.Controls.Add(Me.wPnlMessage)
        Me.Controls.Add(Me.wPnlNavigation)
        Me.Controls.Add(Me.wPnlIcon)
        Me.Controls.Add(Me.wPnlWhiteSpace)
        Me.Name = "Message"
        Me.pFooterVisible = False
        Me.pHeaderVisible = False
        Me.Controls.SetChildIndex(Me.wPnlWhiteSpace, 0)
        Me.Controls.SetChildIndex(Me.wPnlIcon, 0)
        Me.Controls.SetChildIndex(Me.wPnlHeader, 0)
        Me.Controls.SetChildIndex(Me.wPnlFooter, 0)
        Me.Controls.SetChildIndex(Me.wPnlNavigation, 0)
        Me.Controls.SetChildIndex(Me.wPnlMessage, 0)
        Me.wPnlNavigation.ResumeLayout(False)
        Me.wPnlMessage.ResumeLayout(False)
        Me.wPnlIcon.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents wPnlNavigation As BRIGHT_Framework.NWindows.NControls.Panel
    Friend WithEvents wBtnOk As BRIGHT_Framework.NWindows.NControls.Button
    Friend WithEvents wBtnYes As BRIGHT_Framework.NWindows.NControls.Button
    Friend WithEvents wBtnNo As BRIGHT_Framework.NWindows.NControls.Button
    Friend WithEvents wPnlMessage As BRIGHT_Framework.NWindows.NControls.Panel
    Friend WithEvents wLblMessage As System.Windows.Forms.Label
    Friend WithEvents wPnlIcon As BRIGHT_Framework.NWindows.NControls.Panel
    Friend WithEvents wImgState As BRIGHT_Framework.NWindows.NControls.Image
    Friend WithEvents wPnlWhiteSpace As BRIGHT_Framework.NWindows.NControls.Panel
End Class
End Namespace
