Namespace NWindows
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Login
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Login))
        Me.wLblTitle = New System.Windows.Forms.Label()
        Me.wLblAddressPortTitle = New System.Windows.Forms.Label()
        Me.wTxtAddressValue = New System.Windows.Forms.TextBox()
        Me.wTxtPortValue = New System.Windows.Forms.TextBox()
        Me.Image1 = New BRIGHT_Framework.NWindows.NControls.Image(Me.components)
        Me.wBtnLogin = New BRIGHT_Framework.NWindows.NControls.Button(Me.components)
        Me.wBtnCancel = New BRIGHT_Framework.NWindows.NControls.Button(Me.components)
        Me.wBtnDiagnostic = New BRIGHT_Framework.NWindows.NControls.Button(Me.components)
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
        'wLblTitle
        '
        Me.wLblTitle.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold)
        Me.wLblTitle.Location = New System.Drawing.Point(90, 233)
        Me.wLblTitle.Name = "wLblTitle"
        Me.wLblTitle.Size = New System.Drawing.Size(420, 20)
        Me.wLblTitle.TabIndex = 2
        Me.wLblTitle.Text = "$BRIGHT-Net"
        Me.wLblTitle.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'wLblAddressPortTitle
        '
        Me.wLblAddressPortTitle.Font = New System.Drawing.Font("Verdana", 10.0!)
        Me.wLblAddressPortTitle.Location = New System.Drawing.Point(90, 268)
        Me.wLblAddressPortTitle.Name = "wLblAddressPortTitle"
        Me.wLblAddressPortTitle.Size = New System.Drawing.Size(210, 24)
        Me.wLblAddressPortTitle.TabIndex = 3
        Me.wLblAddressPortTitle.Text = "$Address + Port:"
        Me.wLblAddressPortTitle.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'wTxtAddressValue
        '
        Me.wTxtAddressValue.Font = New System.Drawing.Font("Verdana", 10.0!)
        Me.wTxtAddressValue.Location = New System.Drawing.Point(301, 268)
        Me.wTxtAddressValue.Name = "wTxtAddressValue"
        Me.wTxtAddressValue.Size = New System.Drawing.Size(133, 24)
        Me.wTxtAddressValue.TabIndex = 1
        Me.wTxtAddressValue.Text = "localhost"
        '
        'wTxtPortValue
        '
        Me.wTxtPortValue.Font = New System.Drawing.Font("Verdana", 10.0!)
        Me.wTxtPortValue.Location = New System.Drawing.Point(440, 268)
        Me.wTxtPortValue.Name = "wTxtPortValue"
        Me.wTxtPortValue.Size = New System.Drawing.Size(71, 24)
        Me.wTxtPortValue.TabIndex = 2
        Me.wTxtPortValue.Text = "5001"
        '
        'Image1
        '
        Me.Image1.BackColor = System.Drawing.Color.White
        Me.Image1.Location = New System.Drawing.Point(90, 94)
        Me.Image1.Name = "Image1"
        Me.Image1.pImage = BRIGHT_Framework.NImages.Images.EImages.BRIGHT_Net
        Me.Image1.pTransparent = True
        Me.Image1.Size = New System.Drawing.Size(420, 122)
        Me.Image1.TabIndex = 10
        Me.Image1.Text = "wImgLogo"
        '
        'wBtnLogin
        '
        Me.wBtnLogin.Dock = System.Windows.Forms.DockStyle.Right
        Me.wBtnLogin.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.wBtnLogin.ForeColor = System.Drawing.Color.Black
        Me.wBtnLogin.Location = New System.Drawing.Point(545, 5)
        Me.wBtnLogin.Name = "wBtnLogin"
        Me.wBtnLogin.pBackgroundColorFrom = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.wBtnLogin.pBackgroundColorUntil = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.wBtnLogin.pBorderEnabled = True
        Me.wBtnLogin.pEnableWait = True
        Me.wBtnLogin.pHasFocus = False
        Me.wBtnLogin.pImage = BRIGHT_Framework.NImages.Images.EImages.door_open_in
        Me.wBtnLogin.pIsDefault = False
        Me.wBtnLogin.pPadding = 0
        Me.wBtnLogin.pShadowEnabled = True
        Me.wBtnLogin.pText = "$Login"
        Me.wBtnLogin.Size = New System.Drawing.Size(50, 50)
        Me.wBtnLogin.TabIndex = 11
        Me.wBtnLogin.Text = "$Login"
        '
        'wBtnCancel
        '
        Me.wBtnCancel.Dock = System.Windows.Forms.DockStyle.Left
        Me.wBtnCancel.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.wBtnCancel.ForeColor = System.Drawing.Color.Black
        Me.wBtnCancel.Location = New System.Drawing.Point(5, 5)
        Me.wBtnCancel.Name = "wBtnCancel"
        Me.wBtnCancel.pBackgroundColorFrom = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.wBtnCancel.pBackgroundColorUntil = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.wBtnCancel.pBorderEnabled = True
        Me.wBtnCancel.pEnableWait = True
        Me.wBtnCancel.pHasFocus = False
        Me.wBtnCancel.pImage = BRIGHT_Framework.NImages.Images.EImages.exit
        Me.wBtnCancel.pIsDefault = False
        Me.wBtnCancel.pPadding = 0
        Me.wBtnCancel.pShadowEnabled = True
        Me.wBtnCancel.pText = "$Cancel"
        Me.wBtnCancel.Size = New System.Drawing.Size(50, 50)
        Me.wBtnCancel.TabIndex = 12
        Me.wBtnCancel.Text = "$Cancel"
        '
        'wBtnDiagnostic
        '
        Me.wBtnDiagnostic.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.wBtnDiagnostic.ForeColor = System.Drawing.Color.Black
        Me.wBtnDiagnostic.Location = New System.Drawing.Point(515, 268)
        Me.wBtnDiagnostic.Name = "wBtnDiagnostic"
        Me.wBtnDiagnostic.pBackgroundColorFrom = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.wBtnDiagnostic.pBackgroundColorUntil = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.wBtnDiagnostic.pBorderEnabled = True
        Me.wBtnDiagnostic.pEnableWait = True
        Me.wBtnDiagnostic.pHasFocus = False
        Me.wBtnDiagnostic.pImage = BRIGHT_Framework.NImages.Images.EImages.pencil
        Me.wBtnDiagnostic.pIsDefault = False
        Me.wBtnDiagnostic.pPadding = 0
        Me.wBtnDiagnostic.pShadowEnabled = True
        Me.wBtnDiagnostic.pText = Nothing
        Me.wBtnDiagnostic.Size = New System.Drawing.Size(25, 25)
        Me.wBtnDiagnostic.TabIndex = 13
        Me.wBtnDiagnostic.Text = Nothing
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.wBtnLogin)
        Me.Panel1.Controls.Add(Me.wBtnCancel)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 424)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Padding = New System.Windows.Forms.Padding(5)
        Me.Panel1.Size = New System.Drawing.Size(600, 60)
        Me.Panel1.TabIndex = 18
        '
        'Login
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(600, 500)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.wBtnDiagnostic)
        Me.Controls.Add(Me.Image1)
        Me.Controls.Add(Me.wLblTitle)
        Me.Controls.Add(Me.wLblAddressPortTitle)
        Me.Controls.Add(Me.wTxtAddressValue)
        Me.Controls.Add(Me.wTxtPortValue)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Login"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "$Login"
        Me.Controls.SetChildIndex(Me.wPnlHeader, 0)
        Me.Controls.SetChildIndex(Me.wPnlFooter, 0)
        Me.Controls.SetChildIndex(Me.wTxtPortValue, 0)
        Me.Controls.SetChildIndex(Me.wTxtAddressValue, 0)
        Me.Controls.SetChildIndex(Me.wLblAddressPortTitle, 0)
        Me.Controls.SetChildIndex(Me.wLblTitle, 0)
        Me.Controls.SetChildIndex(Me.Image1, 0)
        Me.Controls.SetChildIndex(Me.wBtnDiagnostic, 0)
        Me.Controls.SetChildIndex(Me.Panel1, 0)
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents wLblTitle As System.Windows.Forms.Label
    Friend WithEvents wLblAddressPortTitle As System.Windows.Forms.Label
    Friend WithEvents wTxtAddressValue As System.Windows.Forms.TextBox
    Friend WithEvents wTxtPortValue As System.Windows.Forms.TextBox
    Friend WithEvents Image1 As BRIGHT_Framework.NWindows.NControls.Image
    Friend WithEvents wBtnLogin As BRIGHT_Framework.NWindows.NControls.Button
    Friend WithEvents wBtnCancel As BRIGHT_Framework.NWindows.NControls.Button
    Friend WithEvents wBtnDiagnostic As BRIGHT_Framework.NWindows.NControls.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
End Class
End Namespace
