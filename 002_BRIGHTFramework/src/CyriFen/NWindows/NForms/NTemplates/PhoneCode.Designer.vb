Namespace BRIGHT_Framework.NWindows.NForms.NTemplates
    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
    Partial Class PhoneCode
        Inherits BRIGHT_Framework.NWindows.NForms.NTemplates.Base

        'UserControl overrides dispose to clean up the component list.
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
        <System.Diagnostics.DebuggerStepThrough()> _
        Private Sub InitializeComponent()
            Me.components = New System.ComponentModel.Container()
            Me.wPnlNavigation = New BRIGHT_Framework.NWindows.NControls.Panel()
            Me.wBtnCancel = New BRIGHT_Framework.NWindows.NControls.Button(Me.components)
            Me.wBtnCheck = New BRIGHT_Framework.NWindows.NControls.Button(Me.components)
            Me.wPnlTop = New BRIGHT_Framework.NWindows.NControls.Panel()
            Me.wLblContact = New System.Windows.Forms.Label()
            Me.wPnlFirstCode = New BRIGHT_Framework.NWindows.NControls.Panel()
            Me.wPhcFirstCode = New BRIGHT_Framework.NWindows.NControls.Phonecode()
            Me.wLblFirstCode = New BRIGHT_Framework.NWindows.NControls.Label()
            Me.wPnlSecondCode = New BRIGHT_Framework.NWindows.NControls.Panel()
            Me.wPhcSecondCode = New BRIGHT_Framework.NWindows.NControls.Phonecode()
            Me.wLblSecondCode = New BRIGHT_Framework.NWindows.NControls.Label()
            Me.wPnlNavigation.SuspendLayout()
            Me.wPnlTop.SuspendLayout()
            Me.wPnlFirstCode.SuspendLayout()
            Me.wPnlSecondCode.SuspendLayout()
            Me.SuspendLayout()
            '
            'wPnlFooter
            '
            Me.wPnlFooter.Location = New System.Drawing.Point(0, 234)
            Me.wPnlFooter.Size = New System.Drawing.Size(240, 15)
            '
            'wPnlHeader
            '
            Me.wPnlHeader.Location = New System.Drawing.Point(0, 258)
            Me.wPnlHeader.Size = New System.Drawing.Size(240, 21)
            '
            'wPnlNavigation
            '
            Me.wPnlNavigation.Controls.Add(Me.wBtnCancel)
            Me.wPnlNavigation.Controls.Add(Me.wBtnCheck)
            Me.wPnlNavigation.Dock = System.Windows.Forms.DockStyle.Bottom
            Me.wPnlNavigation.Location = New System.Drawing.Point(0, 249)
            Me.wPnlNavigation.Name = "wPnlNavigation"
            Me.wPnlNavigation.Size = New System.Drawing.Size(240, 70)
            '
            'wBtnCancel
            '
            Me.wBtnCancel.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
            Me.wBtnCancel.ForeColor = System.Drawing.Color.Black
            Me.wBtnCancel.Location = New System.Drawing.Point(0, 0)
            Me.wBtnCancel.Name = "wBtnCancel"
            Me.wBtnCancel.pBackgroundColorFrom = System.Drawing.Color.FromArgb(238, 242, 247)
            Me.wBtnCancel.pBackgroundColorUntil = System.Drawing.Color.FromArgb(200, 214, 230)
            Me.wBtnCancel.pBorderEnabled = True
            Me.wBtnCancel.pEnableWait = False
            Me.wBtnCancel.pHasFocus = False
            Me.wBtnCancel.pImage = BRIGHT_Framework.NImages.Images.EImages.CROSS
            Me.wBtnCancel.pIsDefault = False
            Me.wBtnCancel.pPadding = 5
            Me.wBtnCancel.pShadowEnabled = True
            Me.wBtnCancel.Size = New System.Drawing.Size(81, 74)
            Me.wBtnCancel.TabIndex = 4
            '
            'wBtnCheck
            '
            Me.wBtnCheck.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
            Me.wBtnCheck.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
            Me.wBtnCheck.ForeColor = System.Drawing.Color.Black
            Me.wBtnCheck.Location = New System.Drawing.Point(159, 0)
            Me.wBtnCheck.Name = "wBtnCheck"
            Me.wBtnCheck.pBackgroundColorFrom = System.Drawing.Color.FromArgb(238, 242, 247)
            Me.wBtnCheck.pBackgroundColorUntil = System.Drawing.Color.FromArgb(200, 214, 230)
            Me.wBtnCheck.pBorderEnabled = True
            Me.wBtnCheck.pEnableWait = False
            Me.wBtnCheck.pHasFocus = False
            Me.wBtnCheck.pImage = BRIGHT_Framework.NImages.Images.EImages.CHECK
            Me.wBtnCheck.pIsDefault = False
            Me.wBtnCheck.pPadding = 5
            Me.wBtnCheck.pShadowEnabled = True
            Me.wBtnCheck.Size = New System.Drawing.Size(81, 74)
            Me.wBtnCheck.TabIndex = 3
            '
            'wPnlTop
            '
            Me.wPnlTop.Controls.Add(Me.wLblContact)
            Me.wPnlTop.Dock = System.Windows.Forms.DockStyle.Top
            Me.wPnlTop.Location = New System.Drawing.Point(0, 1)
            Me.wPnlTop.Name = "wPnlTop"
            Me.wPnlTop.Size = New System.Drawing.Size(240, 40)
            '
            'wLblContact
            '
            Me.wLblContact.Dock = System.Windows.Forms.DockStyle.Top
            Me.wLblContact.Location = New System.Drawing.Point(0, 0)
            Me.wLblContact.Name = "wLblContact"
            Me.wLblContact.Size = New System.Drawing.Size(240, 40)
            Me.wLblContact.Text = "Neem contact op met de helpdesk: 012-3456789"
            Me.wLblContact.TextAlign = System.Drawing.ContentAlignment.TopCenter
            '
            'wPnlFirstCode
            '
            Me.wPnlFirstCode.Controls.Add(Me.wPhcFirstCode)
            Me.wPnlFirstCode.Controls.Add(Me.wLblFirstCode)
            Me.wPnlFirstCode.Dock = System.Windows.Forms.DockStyle.Top
            Me.wPnlFirstCode.Location = New System.Drawing.Point(0, 41)
            Me.wPnlFirstCode.Name = "wPnlFirstCode"
            Me.wPnlFirstCode.Size = New System.Drawing.Size(240, 110)
            '
            'wPhcFirstCode
            '
            Me.wPhcFirstCode.Dock = System.Windows.Forms.DockStyle.Top
            Me.wPhcFirstCode.Location = New System.Drawing.Point(0, 20)
            Me.wPhcFirstCode.Name = "wPhcFirstCode"
            Me.wPhcFirstCode.pCode = ""
            Me.wPhcFirstCode.pReadOnly = True
            Me.wPhcFirstCode.pShowKeyboardOnFocus = False
            Me.wPhcFirstCode.Size = New System.Drawing.Size(240, 76)
            Me.wPhcFirstCode.TabIndex = 1
            '
            'wLblFirstCode
            '
            Me.wLblFirstCode.Dock = System.Windows.Forms.DockStyle.Top
            Me.wLblFirstCode.Location = New System.Drawing.Point(0, 0)
            Me.wLblFirstCode.Name = "wLblFirstCode"
            Me.wLblFirstCode.pBorderColorFocus = System.Drawing.Color.FromArgb(62, 117, 166)
            Me.wLblFirstCode.pBorderColorRegular = System.Drawing.Color.Empty
            Me.wLblFirstCode.Size = New System.Drawing.Size(240, 20)
            Me.wLblFirstCode.pText = "$Geef onderstaande codes door:"
            '
            'wPnlSecondCode
            '
            Me.wPnlSecondCode.Controls.Add(Me.wPhcSecondCode)
            Me.wPnlSecondCode.Controls.Add(Me.wLblSecondCode)
            Me.wPnlSecondCode.Dock = System.Windows.Forms.DockStyle.Top
            Me.wPnlSecondCode.Location = New System.Drawing.Point(0, 151)
            Me.wPnlSecondCode.Name = "wPnlSecondCode"
            Me.wPnlSecondCode.Size = New System.Drawing.Size(240, 107)
            '
            'wPhcSecondCode
            '
            Me.wPhcSecondCode.Dock = System.Windows.Forms.DockStyle.Top
            Me.wPhcSecondCode.Location = New System.Drawing.Point(0, 20)
            Me.wPhcSecondCode.Name = "wPhcSecondCode"
            Me.wPhcSecondCode.pReadOnly = False
            Me.wPhcSecondCode.pShowKeyboardOnFocus = True
            Me.wPhcSecondCode.Size = New System.Drawing.Size(240, 76)
            Me.wPhcSecondCode.TabIndex = 2
            '
            'wLblSecondCode
            '
            Me.wLblSecondCode.Dock = System.Windows.Forms.DockStyle.Top
            Me.wLblSecondCode.Location = New System.Drawing.Point(0, 0)
            Me.wLblSecondCode.Name = "wLblSecondCode"
            Me.wLblSecondCode.pBorderColorFocus = System.Drawing.Color.FromArgb(62, 117, 166)
            Me.wLblSecondCode.pBorderColorRegular = System.Drawing.Color.Empty
            Me.wLblSecondCode.Size = New System.Drawing.Size(240, 20)
            Me.wLblSecondCode.pText = "$Voer hieronder de nieuwe codes in:"
            '
            'PhoneCode
            '
            Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
            Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
            Me.ClientSize = New System.Drawing.Size(240, 320)
            Me.Controls.Add(Me.wPnlSecondCode)
            Me.Controls.Add(Me.wPnlNavigation)
            Me.Controls.Add(Me.wPnlFirstCode)
            Me.Controls.Add(Me.wPnlTop)
            Me.Name = "PhoneCode"
            Me.pFooterVisible = False
            Me.pHeaderVisible = False
            Me.Controls.SetChildIndex(Me.wPnlTop, 0)
            Me.Controls.SetChildIndex(Me.wPnlFirstCode, 0)
            Me.Controls.SetChildIndex(Me.wPnlNavigation, 0)
            Me.Controls.SetChildIndex(Me.wPnlSecondCode, 0)
            Me.Controls.SetChildIndex(Me.wPnlHeader, 0)
            Me.Controls.SetChildIndex(Me.wPnlFooter, 0)
            Me.wPnlNavigation.ResumeLayout(False)
            Me.wPnlTop.ResumeLayout(False)
            Me.wPnlFirstCode.ResumeLayout(False)
            Me.wPnlSecondCode.ResumeLayout(False)
            Me.ResumeLayout(False)

        End Sub

        Friend WithEvents wPnlNavigation As BRIGHT_Framework.NWindows.NControls.Panel
        Friend WithEvents wBtnCheck As BRIGHT_Framework.NWindows.NControls.Button
        Friend WithEvents wBtnCancel As BRIGHT_Framework.NWindows.NControls.Button
        Friend WithEvents wPnlTop As BRIGHT_Framework.NWindows.NControls.Panel
        Friend WithEvents wPnlFirstCode As BRIGHT_Framework.NWindows.NControls.Panel
        Friend WithEvents wPhcFirstCode As BRIGHT_Framework.NWindows.NControls.Phonecode
        Friend WithEvents wLblFirstCode As BRIGHT_Framework.NWindows.NControls.Label
        Friend WithEvents wPnlSecondCode As BRIGHT_Framework.NWindows.NControls.Panel
        Friend WithEvents wPhcSecondCode As BRIGHT_Framework.NWindows.NControls.Phonecode
        Friend WithEvents wLblSecondCode As BRIGHT_Framework.NWindows.NControls.Label
        Friend WithEvents wLblContact As System.Windows.Forms.Label
    End Class
End Namespace
