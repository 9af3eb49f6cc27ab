Namespace NWindows
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Index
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Index))
        Me.wLblTitle = New System.Windows.Forms.Label
        Me.wPgbState = New System.Windows.Forms.ProgressBar
        Me.Image1 = New BRIGHT_Framework.NWindows.NControls.Image(Me.components)
        Me.wLblDateValue = New System.Windows.Forms.Label
        Me.wLblTimeTitle = New System.Windows.Forms.Label
        Me.wLblDateTitle = New System.Windows.Forms.Label
        Me.wLblTimeValue = New System.Windows.Forms.Label
        Me.wLblState = New System.Windows.Forms.Label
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
        'wLblTitle
        '
        Me.wLblTitle.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold)
        Me.wLblTitle.Location = New System.Drawing.Point(90, 270)
        Me.wLblTitle.Name = "wLblTitle"
        Me.wLblTitle.Size = New System.Drawing.Size(420, 20)
        Me.wLblTitle.TabIndex = 4
        Me.wLblTitle.Text = "$BRIGHT-Net"
        Me.wLblTitle.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'wPgbState
        '
        Me.wPgbState.Location = New System.Drawing.Point(90, 380)
        Me.wPgbState.Name = "wPgbState"
        Me.wPgbState.Size = New System.Drawing.Size(420, 23)
        Me.wPgbState.TabIndex = 5
        '
        'Image1
        '
        Me.Image1.BackColor = System.Drawing.Color.White
        Me.Image1.Location = New System.Drawing.Point(90, 131)
        Me.Image1.Name = "Image1"
        Me.Image1.pImage = BRIGHT_Framework.NImages.Images.EImages.Logo
        Me.Image1.pTransparent = True
        Me.Image1.Size = New System.Drawing.Size(420, 122)
        Me.Image1.TabIndex = 9
        Me.Image1.Text = "wImgLogo"
        '
        'wLblDateValue
        '
        Me.wLblDateValue.Font = New System.Drawing.Font("Verdana", 11.0!)
        Me.wLblDateValue.Location = New System.Drawing.Point(303, 305)
        Me.wLblDateValue.Name = "wLblDateValue"
        Me.wLblDateValue.Size = New System.Drawing.Size(210, 20)
        Me.wLblDateValue.TabIndex = 10
        Me.wLblDateValue.Text = "-"
        Me.wLblDateValue.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'wLblTimeTitle
        '
        Me.wLblTimeTitle.Font = New System.Drawing.Font("Verdana", 11.0!)
        Me.wLblTimeTitle.Location = New System.Drawing.Point(87, 335)
        Me.wLblTimeTitle.Name = "wLblTimeTitle"
        Me.wLblTimeTitle.Size = New System.Drawing.Size(210, 20)
        Me.wLblTimeTitle.TabIndex = 13
        Me.wLblTimeTitle.Text = "$Time:"
        Me.wLblTimeTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'wLblDateTitle
        '
        Me.wLblDateTitle.Font = New System.Drawing.Font("Verdana", 11.0!)
        Me.wLblDateTitle.Location = New System.Drawing.Point(87, 305)
        Me.wLblDateTitle.Name = "wLblDateTitle"
        Me.wLblDateTitle.Size = New System.Drawing.Size(210, 20)
        Me.wLblDateTitle.TabIndex = 12
        Me.wLblDateTitle.Text = "$Date:"
        Me.wLblDateTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'wLblTimeValue
        '
        Me.wLblTimeValue.Font = New System.Drawing.Font("Verdana", 11.0!)
        Me.wLblTimeValue.Location = New System.Drawing.Point(303, 335)
        Me.wLblTimeValue.Name = "wLblTimeValue"
        Me.wLblTimeValue.Size = New System.Drawing.Size(210, 20)
        Me.wLblTimeValue.TabIndex = 11
        Me.wLblTimeValue.Text = "-"
        Me.wLblTimeValue.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'wLblState
        '
        Me.wLblState.Font = New System.Drawing.Font("Verdana", 11.0!)
        Me.wLblState.Location = New System.Drawing.Point(90, 406)
        Me.wLblState.Name = "wLblState"
        Me.wLblState.Size = New System.Drawing.Size(420, 20)
        Me.wLblState.TabIndex = 14
        Me.wLblState.Text = "$Busy loading.. (x%)"
        '
        'Index
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(600, 500)
        Me.Controls.Add(Me.wLblState)
        Me.Controls.Add(Me.wLblDateValue)
        Me.Controls.Add(Me.wLblTimeTitle)
        Me.Controls.Add(Me.wLblDateTitle)
        Me.Controls.Add(Me.wLblTimeValue)
        Me.Controls.Add(Me.Image1)
        Me.Controls.Add(Me.wLblTitle)
        Me.Controls.Add(Me.wPgbState)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Index"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "$Index"
        Me.Controls.SetChildIndex(Me.wPnlHeader, 0)
        Me.Controls.SetChildIndex(Me.wPnlFooter, 0)
        Me.Controls.SetChildIndex(Me.wPgbState, 0)
        Me.Controls.SetChildIndex(Me.wLblTitle, 0)
        Me.Controls.SetChildIndex(Me.Image1, 0)
        Me.Controls.SetChildIndex(Me.wLblTimeValue, 0)
        Me.Controls.SetChildIndex(Me.wLblDateTitle, 0)
        Me.Controls.SetChildIndex(Me.wLblTimeTitle, 0)
        Me.Controls.SetChildIndex(Me.wLblDateValue, 0)
        Me.Controls.SetChildIndex(Me.wLblState, 0)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents wLblTitle As System.Windows.Forms.Label
    Friend WithEvents wPgbState As System.Windows.Forms.ProgressBar
    Friend WithEvents Image1 As BRIGHT_Framework.NWindows.NControls.Image
    Friend WithEvents wLblDateValue As System.Windows.Forms.Label
    Friend WithEvents wLblTimeTitle As System.Windows.Forms.Label
    Friend WithEvents wLblDateTitle As System.Windows.Forms.Label
    Friend WithEvents wLblTimeValue As System.Windows.Forms.Label
    Friend WithEvents wLblState As System.Windows.Forms.Label
End Class
End Namespace
