Namespace BRIGHT_Framework.NWindows.NForms.NTemplates
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Base
    Inherits Form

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
        Me.SuspendLayout()
        '
        'wPnlFooter
        '
        Me.wPnlFooter.Location = New System.Drawing.Point(0, 485)
        Me.wPnlFooter.Size = New System.Drawing.Size(600, 15)
        '
        'wPnlHeader
        '
        Me.wPnlHeader.Size = New System.Drawing.Size(600, 21)
        '
        'Base
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(600, 500)
        Me.Name = "Base"
        Me.pFooterVisible = True
        Me.pHeaderTitle = ""
        Me.pHeaderVisible = True
        Me.Text = ""
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
