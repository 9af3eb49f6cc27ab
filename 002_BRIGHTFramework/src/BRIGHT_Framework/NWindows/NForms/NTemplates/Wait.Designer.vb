Namespace BRIGHT_Framework.NWindows.NForms.NTemplates
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Wait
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
        Me.wPnlState = New System.Windows.Forms.Panel()
        Me.wLblState = New System.Windows.Forms.Label()
        Me.wPgbState = New System.Windows.Forms.ProgressBar()
        Me.wPnlState.SuspendLayout()
        Me.SuspendLayout()
        '
        'wPnlFooter
        '
        Me.wPnlFooter.Location = New System.Drawing.Point(0, 304)
        Me.wPnlFooter.Size = New System.Drawing.Size(240, 15)
        '
        'wPnlHeader
        '
        Me.wPnlHeader.Location = New System.Drawing.Point(0, 1)
        Me.wPnlHeader.Size = New System.Drawing.Size(240, 21)
        '
        'wPnlState
        '
        Me.wPnlState.BackColor = System.Drawing.Color.White
        Me.wPnlState.Controls.Add(Me.wLblState)
        Me.wPnlState.Controls.Add(Me.wPgbState)
        Me.wPnlState.Location = New System.Drawing.Point(28, 143)
        Me.wPnlState.Name = "wPnlState"
        Me.wPnlState.Size = New System.Drawing.Size(200, 64)
        Me.wPnlState.TabIndex = 4
        '
        'wLblState
        '
        Me.wLblState.BackColor = System.Drawing.Color.White
        Me.wLblState.ForeColor = System.Drawing.Color.Black
        Me.wLblState.Location = New System.Drawing.Point(0, 30)
        Me.wLblState.Name = "wLblState"
        Me.wLblState.Size = New System.Drawing.Size(200, 34)
        Me.wLblState.TabIndex = 0
        Me.wLblState.Text = "$Please wait..."
        '
        'wPgbState
        '
        Me.wPgbState.Location = New System.Drawing.Point(0, 0)
        Me.wPgbState.Name = "wPgbState"
        Me.wPgbState.Size = New System.Drawing.Size(200, 20)
        Me.wPgbState.TabIndex = 1
        '
        'Wait
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(240, 320)
        Me.Controls.Add(Me.wPnlState)
        Me.Name = "Wait"
        Me.pFooterVisible = False
        Me.pHeaderVisible = False
        Me.Controls.SetChildIndex(Me.wPnlState, 0)
        Me.Controls.SetChildIndex(Me.wPnlHeader, 0)
        Me.Controls.SetChildIndex(Me.wPnlFooter, 0)
        Me.wPnlState.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents wPnlState As System.Windows.Forms.Panel
    Friend WithEvents wLblState As System.Windows.Forms.Label
    Friend WithEvents wPgbState As System.Windows.Forms.ProgressBar
End Class
End Namespace
