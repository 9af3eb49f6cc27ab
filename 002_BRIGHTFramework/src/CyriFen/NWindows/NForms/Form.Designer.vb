Namespace BRIGHT_Framework.NWindows.NForms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form
    Inherits System.Windows.Forms.Form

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
        Me.wPnlFooter = New System.Windows.Forms.Panel()
        Me.wLblFooterVersion = New System.Windows.Forms.Label()
        Me.wLblFooterCopyright = New System.Windows.Forms.Label()
        Me.wPnlHeader = New System.Windows.Forms.Panel()
        Me.wLblHeaderTitle = New System.Windows.Forms.Label()
        Me.wPbxFooterLine = New System.Windows.Forms.PictureBox()
        Me.wPbxHeaderLine = New System.Windows.Forms.PictureBox()
        Me.wPnlFooter.SuspendLayout()
        Me.wPnlHeader.SuspendLayout()
        Me.SuspendLayout()
        '
        'wPnlFooter
        '
        Me.wPnlFooter.BackColor = System.Drawing.Color.Transparent
        Me.wPnlFooter.Controls.Add(Me.wLblFooterVersion)
        Me.wPnlFooter.Controls.Add(Me.wLblFooterCopyright)
        Me.wPnlFooter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.wPnlFooter.Location = New System.Drawing.Point(0, 305)
        Me.wPnlFooter.Name = "wPnlFooter"
        Me.wPnlFooter.Size = New System.Drawing.Size(240, 15)
        '
        'wLblFooterVersion
        '
        Me.wLblFooterVersion.Dock = System.Windows.Forms.DockStyle.Right
        Me.wLblFooterVersion.Location = New System.Drawing.Point(130, 0)
        Me.wLblFooterVersion.Name = "wLblFooterVersion"
        Me.wLblFooterVersion.Size = New System.Drawing.Size(110, 15)
        Me.wLblFooterVersion.Text = "vx.x.x"
        Me.wLblFooterVersion.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'wLblFooterCopyright
        '
        Me.wLblFooterCopyright.Dock = System.Windows.Forms.DockStyle.Left
        Me.wLblFooterCopyright.Location = New System.Drawing.Point(0, 0)
        Me.wLblFooterCopyright.Name = "wLblFooterCopyright"
        Me.wLblFooterCopyright.Size = New System.Drawing.Size(133, 15)
        Me.wLblFooterCopyright.Text = "© BRIGHT Software B.V."
        '
        'wPnlHeader
        '
        Me.wPnlHeader.BackColor = System.Drawing.Color.Transparent
        Me.wPnlHeader.Controls.Add(Me.wLblHeaderTitle)
        Me.wPnlHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.wPnlHeader.Location = New System.Drawing.Point(0, 0)
        Me.wPnlHeader.Name = "wPnlHeader"
        Me.wPnlHeader.Size = New System.Drawing.Size(240, 21)
        '
        'wLblHeaderTitle
        '
        Me.wLblHeaderTitle.Dock = System.Windows.Forms.DockStyle.Left
        Me.wLblHeaderTitle.Location = New System.Drawing.Point(0, 0)
        Me.wLblHeaderTitle.Name = "wLblHeaderTitle"
        Me.wLblHeaderTitle.Size = New System.Drawing.Size(240, 21)
        Me.wLblHeaderTitle.Text = "[Title]"
        '
        'wPbxFooterLine
        '
        Me.wPbxFooterLine.BackColor = System.Drawing.Color.DarkGray
        Me.wPbxFooterLine.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.wPbxFooterLine.Location = New System.Drawing.Point(0, 304)
        Me.wPbxFooterLine.Name = "wPbxFooterLine"
        Me.wPbxFooterLine.Size = New System.Drawing.Size(240, 1)
        '
        'wPbxHeaderLine
        '
        Me.wPbxHeaderLine.BackColor = System.Drawing.Color.DarkGray
        Me.wPbxHeaderLine.Dock = System.Windows.Forms.DockStyle.Top
        Me.wPbxHeaderLine.Location = New System.Drawing.Point(0, 21)
        Me.wPbxHeaderLine.Name = "wPbxHeaderLine"
        Me.wPbxHeaderLine.Size = New System.Drawing.Size(240, 1)
        '
        'Form
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(240, 320)
        Me.ControlBox = False
        Me.Controls.Add(Me.wPbxHeaderLine)
        Me.Controls.Add(Me.wPbxFooterLine)
        Me.Controls.Add(Me.wPnlFooter)
        Me.Controls.Add(Me.wPnlHeader)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form"
        Me.wPnlFooter.ResumeLayout(False)
        Me.wPnlHeader.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents wLblFooterVersion As System.Windows.Forms.Label
    Friend WithEvents wLblFooterCopyright As System.Windows.Forms.Label
    Friend WithEvents wLblHeaderTitle As System.Windows.Forms.Label
    Protected WithEvents wPnlFooter As System.Windows.Forms.Panel
    Protected WithEvents wPnlHeader As System.Windows.Forms.Panel
    Friend WithEvents wPbxFooterLine As System.Windows.Forms.PictureBox
    Friend WithEvents wPbxHeaderLine As System.Windows.Forms.PictureBox
End Class
End Namespace
