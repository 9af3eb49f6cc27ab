Namespace BRIGHT_Framework.NWindows.NControls
  <Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
  Partial Class Phonecode
    Inherits System.Windows.Forms.UserControl

#Region "Destructors"

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(disposing As Boolean)
      MyBase.Dispose(disposing)
    End Sub

#End Region

#Region "Required by the designer"

    Private components As System.ComponentModel.IContainer

#End Region

#Region "Component designer generated code"

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
      Me.components = New System.ComponentModel.Container()
      Me._lblField1 = New System.Windows.Forms.Label()
      Me._txtField1 = New System.Windows.Forms.TextBox()
      Me._lblField2 = New System.Windows.Forms.Label()
      Me._txtField2 = New System.Windows.Forms.TextBox()
      Me._lblField3 = New System.Windows.Forms.Label()
      Me._txtField3 = New System.Windows.Forms.TextBox()
      Me._lblField4 = New System.Windows.Forms.Label()
      Me._txtField4 = New System.Windows.Forms.TextBox()
      Me._lblField5 = New System.Windows.Forms.Label()
      Me._txtField5 = New System.Windows.Forms.TextBox()
      Me._lblField6 = New System.Windows.Forms.Label()
      Me._txtField6 = New System.Windows.Forms.TextBox()
      Me._lblField7 = New System.Windows.Forms.Label()
      Me._txtField7 = New System.Windows.Forms.TextBox()
      Me._lblField8 = New System.Windows.Forms.Label()
      Me._txtField8 = New System.Windows.Forms.TextBox()
      Me._lblField9 = New System.Windows.Forms.Label()
      Me._txtField9 = New System.Windows.Forms.TextBox()
      Me._pnlRow1 = New System.Windows.Forms.Control()
      Me._pnlRow2 = New System.Windows.Forms.Control()
      Me._pnlRow3 = New System.Windows.Forms.Control()
      Me._ibnClear = New BRIGHT_Framework.NWindows.NControls.Button(Me.components)
      Me._ibnKeyboard = New BRIGHT_Framework.NWindows.NControls.Button(Me.components)
      Me._pnlRow1.SuspendLayout()
      Me._pnlRow2.SuspendLayout()
      Me._pnlRow3.SuspendLayout()
      Me.SuspendLayout()
      '
      '_lblField1
      '
      Me._lblField1.Dock = System.Windows.Forms.DockStyle.Left
      Me._lblField1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
      Me._lblField1.Location = New System.Drawing.Point(0, 0)
      Me._lblField1.Margin = New System.Windows.Forms.Padding(1, 0, 1, 0)
      Me._lblField1.Name = "_lblField1"
      Me._lblField1.Padding = New System.Windows.Forms.Padding(2, 2, 0, 0)
      Me._lblField1.Size = New System.Drawing.Size(32, 25)
      Me._lblField1.TabIndex = 6
      Me._lblField1.Text = "1 ="
      '
      '_txtField1
      '
      Me._txtField1.Dock = System.Windows.Forms.DockStyle.Left
      Me._txtField1.Font = New System.Drawing.Font("Courier New", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me._txtField1.Location = New System.Drawing.Point(32, 0)
      Me._txtField1.MaxLength = 4
      Me._txtField1.Name = "_txtField1"
      Me._txtField1.Size = New System.Drawing.Size(43, 24)
      Me._txtField1.TabIndex = 1
      '
      '_lblField2
      '
      Me._lblField2.Dock = System.Windows.Forms.DockStyle.Left
      Me._lblField2.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
      Me._lblField2.Location = New System.Drawing.Point(75, 0)
      Me._lblField2.Margin = New System.Windows.Forms.Padding(1, 0, 1, 0)
      Me._lblField2.Name = "_lblField2"
      Me._lblField2.Padding = New System.Windows.Forms.Padding(2, 2, 0, 0)
      Me._lblField2.Size = New System.Drawing.Size(32, 25)
      Me._lblField2.TabIndex = 5
      Me._lblField2.Text = "2 ="
      '
      '_txtField2
      '
      Me._txtField2.Dock = System.Windows.Forms.DockStyle.Left
      Me._txtField2.Font = New System.Drawing.Font("Courier New", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me._txtField2.Location = New System.Drawing.Point(107, 0)
      Me._txtField2.MaxLength = 4
      Me._txtField2.Name = "_txtField2"
      Me._txtField2.Size = New System.Drawing.Size(43, 24)
      Me._txtField2.TabIndex = 2
      '
      '_lblField3
      '
      Me._lblField3.Dock = System.Windows.Forms.DockStyle.Left
      Me._lblField3.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
      Me._lblField3.Location = New System.Drawing.Point(150, 0)
      Me._lblField3.Margin = New System.Windows.Forms.Padding(1, 0, 1, 0)
      Me._lblField3.Name = "_lblField3"
      Me._lblField3.Padding = New System.Windows.Forms.Padding(2, 2, 0, 0)
      Me._lblField3.Size = New System.Drawing.Size(32, 25)
      Me._lblField3.TabIndex = 4
      Me._lblField3.Text = "3 ="
      '
      '_txtField3
      '
      Me._txtField3.Dock = System.Windows.Forms.DockStyle.Left
      Me._txtField3.Font = New System.Drawing.Font("Courier New", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me._txtField3.Location = New System.Drawing.Point(182, 0)
      Me._txtField3.MaxLength = 4
      Me._txtField3.Name = "_txtField3"
      Me._txtField3.Size = New System.Drawing.Size(43, 24)
      Me._txtField3.TabIndex = 3
      '
      '_lblField4
      '
      Me._lblField4.Dock = System.Windows.Forms.DockStyle.Left
      Me._lblField4.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
      Me._lblField4.Location = New System.Drawing.Point(0, 0)
      Me._lblField4.Margin = New System.Windows.Forms.Padding(1, 0, 1, 0)
      Me._lblField4.Name = "_lblField4"
      Me._lblField4.Padding = New System.Windows.Forms.Padding(2, 2, 0, 0)
      Me._lblField4.Size = New System.Drawing.Size(32, 25)
      Me._lblField4.TabIndex = 9
      Me._lblField4.Text = "4 ="
      '
      '_txtField4
      '
      Me._txtField4.Dock = System.Windows.Forms.DockStyle.Left
      Me._txtField4.Font = New System.Drawing.Font("Courier New", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me._txtField4.Location = New System.Drawing.Point(32, 0)
      Me._txtField4.MaxLength = 4
      Me._txtField4.Name = "_txtField4"
      Me._txtField4.Size = New System.Drawing.Size(43, 24)
      Me._txtField4.TabIndex = 4
      '
      '_lblField5
      '
      Me._lblField5.Dock = System.Windows.Forms.DockStyle.Left
      Me._lblField5.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
      Me._lblField5.Location = New System.Drawing.Point(75, 0)
      Me._lblField5.Margin = New System.Windows.Forms.Padding(1, 0, 1, 0)
      Me._lblField5.Name = "_lblField5"
      Me._lblField5.Padding = New System.Windows.Forms.Padding(2, 2, 0, 0)
      Me._lblField5.Size = New System.Drawing.Size(32, 25)
      Me._lblField5.TabIndex = 8
      Me._lblField5.Text = "5 ="
      '
      '_txtField5
      '
      Me._txtField5.Dock = System.Windows.Forms.DockStyle.Left
      Me._txtField5.Font = New System.Drawing.Font("Courier New", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me._txtField5.Location = New System.Drawing.Point(107, 0)
      Me._txtField5.MaxLength = 4
      Me._txtField5.Name = "_txtField5"
      Me._txtField5.Size = New System.Drawing.Size(43, 24)
      Me._txtField5.TabIndex = 5
      '
      '_lblField6
      '
      Me._lblField6.Dock = System.Windows.Forms.DockStyle.Left
      Me._lblField6.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
      Me._lblField6.Location = New System.Drawing.Point(150, 0)
      Me._lblField6.Margin = New System.Windows.Forms.Padding(1, 0, 1, 0)
      Me._lblField6.Name = "_lblField6"
      Me._lblField6.Padding = New System.Windows.Forms.Padding(2, 2, 0, 0)
      Me._lblField6.Size = New System.Drawing.Size(32, 25)
      Me._lblField6.TabIndex = 7
      Me._lblField6.Text = "6 ="
      '
      '_txtField6
      '
      Me._txtField6.Dock = System.Windows.Forms.DockStyle.Left
      Me._txtField6.Font = New System.Drawing.Font("Courier New", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me._txtField6.Location = New System.Drawing.Point(182, 0)
      Me._txtField6.MaxLength = 4
      Me._txtField6.Name = "_txtField6"
      Me._txtField6.Size = New System.Drawing.Size(43, 24)
      Me._txtField6.TabIndex = 6
      '
      '_lblField7
      '
      Me._lblField7.Dock = System.Windows.Forms.DockStyle.Left
      Me._lblField7.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
      Me._lblField7.Location = New System.Drawing.Point(0, 0)
      Me._lblField7.Margin = New System.Windows.Forms.Padding(1, 0, 1, 0)
      Me._lblField7.Name = "_lblField7"
      Me._lblField7.Padding = New System.Windows.Forms.Padding(2, 2, 0, 0)
      Me._lblField7.Size = New System.Drawing.Size(32, 25)
      Me._lblField7.TabIndex = 12
      Me._lblField7.Text = "7 ="
      '
      '_txtField7
      '
      Me._txtField7.Dock = System.Windows.Forms.DockStyle.Left
      Me._txtField7.Font = New System.Drawing.Font("Courier New", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me._txtField7.Location = New System.Drawing.Point(32, 0)
      Me._txtField7.MaxLength = 4
      Me._txtField7.Name = "_txtField7"
      Me._txtField7.Size = New System.Drawing.Size(43, 24)
      Me._txtField7.TabIndex = 7
      '
      '_lblField8
      '
      Me._lblField8.Dock = System.Windows.Forms.DockStyle.Left
      Me._lblField8.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
      Me._lblField8.Location = New System.Drawing.Point(75, 0)
      Me._lblField8.Margin = New System.Windows.Forms.Padding(1, 0, 1, 0)
      Me._lblField8.Name = "_lblField8"
      Me._lblField8.Padding = New System.Windows.Forms.Padding(2, 2, 0, 0)
      Me._lblField8.Size = New System.Drawing.Size(32, 25)
      Me._lblField8.TabIndex = 11
      Me._lblField8.Text = "8 ="
      '
      '_txtField8
      '
      Me._txtField8.Dock = System.Windows.Forms.DockStyle.Left
      Me._txtField8.Font = New System.Drawing.Font("Courier New", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me._txtField8.Location = New System.Drawing.Point(107, 0)
      Me._txtField8.MaxLength = 4
      Me._txtField8.Name = "_txtField8"
      Me._txtField8.Size = New System.Drawing.Size(43, 24)
      Me._txtField8.TabIndex = 8
      '
      '_lblField9
      '
      Me._lblField9.Dock = System.Windows.Forms.DockStyle.Left
      Me._lblField9.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
      Me._lblField9.Location = New System.Drawing.Point(150, 0)
      Me._lblField9.Margin = New System.Windows.Forms.Padding(1, 0, 1, 0)
      Me._lblField9.Name = "_lblField9"
      Me._lblField9.Padding = New System.Windows.Forms.Padding(2, 2, 0, 0)
      Me._lblField9.Size = New System.Drawing.Size(32, 25)
      Me._lblField9.TabIndex = 10
      Me._lblField9.Text = "9 ="
      '
      '_txtField9
      '
      Me._txtField9.Dock = System.Windows.Forms.DockStyle.Left
      Me._txtField9.Font = New System.Drawing.Font("Courier New", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me._txtField9.Location = New System.Drawing.Point(182, 0)
      Me._txtField9.MaxLength = 4
      Me._txtField9.Name = "_txtField9"
      Me._txtField9.Size = New System.Drawing.Size(43, 24)
      Me._txtField9.TabIndex = 9
      '
      '_pnlRow1
      '
      Me._pnlRow1.Controls.Add(Me._txtField3)
      Me._pnlRow1.Controls.Add(Me._lblField3)
      Me._pnlRow1.Controls.Add(Me._txtField2)
      Me._pnlRow1.Controls.Add(Me._lblField2)
      Me._pnlRow1.Controls.Add(Me._txtField1)
      Me._pnlRow1.Controls.Add(Me._lblField1)
      Me._pnlRow1.Dock = System.Windows.Forms.DockStyle.Top
      Me._pnlRow1.Location = New System.Drawing.Point(0, 0)
      Me._pnlRow1.Name = "_pnlRow1"
      Me._pnlRow1.Size = New System.Drawing.Size(240, 25)
      Me._pnlRow1.TabIndex = 1
      '
      '_pnlRow2
      '
      Me._pnlRow2.Controls.Add(Me._txtField6)
      Me._pnlRow2.Controls.Add(Me._lblField6)
      Me._pnlRow2.Controls.Add(Me._txtField5)
      Me._pnlRow2.Controls.Add(Me._lblField5)
      Me._pnlRow2.Controls.Add(Me._txtField4)
      Me._pnlRow2.Controls.Add(Me._lblField4)
      Me._pnlRow2.Dock = System.Windows.Forms.DockStyle.Top
      Me._pnlRow2.Location = New System.Drawing.Point(0, 25)
      Me._pnlRow2.Name = "_pnlRow2"
      Me._pnlRow2.Size = New System.Drawing.Size(240, 25)
      Me._pnlRow2.TabIndex = 2
      '
      '_pnlRow3
      '
      Me._pnlRow3.Controls.Add(Me._txtField9)
      Me._pnlRow3.Controls.Add(Me._lblField9)
      Me._pnlRow3.Controls.Add(Me._txtField8)
      Me._pnlRow3.Controls.Add(Me._lblField8)
      Me._pnlRow3.Controls.Add(Me._txtField7)
      Me._pnlRow3.Controls.Add(Me._lblField7)
      Me._pnlRow3.Dock = System.Windows.Forms.DockStyle.Top
      Me._pnlRow3.Location = New System.Drawing.Point(0, 50)
      Me._pnlRow3.Name = "_pnlRow3"
      Me._pnlRow3.Size = New System.Drawing.Size(240, 25)
      Me._pnlRow3.TabIndex = 3
      '
      '_ibnClear
      '
      Me._ibnClear.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me._ibnClear.Font = New System.Drawing.Font("Tahoma", 8.0!)
      Me._ibnClear.ForeColor = System.Drawing.Color.Black
      Me._ibnClear.Location = New System.Drawing.Point(225, 15)
      Me._ibnClear.Name = "_ibnClear"
      Me._ibnClear.pBackgroundColorFrom = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(247, Byte), Integer))
      Me._ibnClear.pBackgroundColorUntil = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(230, Byte), Integer))
      Me._ibnClear.pBorderEnabled = False
      Me._ibnClear.pEnableWait = True
      Me._ibnClear.pHasFocus = False
      Me._ibnClear.pImage = BRIGHT_Framework.NImages.Images.EImages.CROSS
      Me._ibnClear.pIsDefault = False
      Me._ibnClear.pPadding = 0
      Me._ibnClear.pShadowEnabled = False
      Me._ibnClear.pText = Nothing
      Me._ibnClear.Size = New System.Drawing.Size(15, 15)
      Me._ibnClear.TabIndex = 0
      Me._ibnClear.TabStop = False
      Me._ibnClear.Text = Nothing
      '
      '_ibnKeyboard
      '
      Me._ibnKeyboard.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me._ibnKeyboard.Font = New System.Drawing.Font("Tahoma", 8.0!)
      Me._ibnKeyboard.ForeColor = System.Drawing.Color.Black
      Me._ibnKeyboard.Location = New System.Drawing.Point(225, 0)
      Me._ibnKeyboard.Name = "_ibnKeyboard"
      Me._ibnKeyboard.pBackgroundColorFrom = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(247, Byte), Integer))
      Me._ibnKeyboard.pBackgroundColorUntil = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(230, Byte), Integer))
      Me._ibnKeyboard.pBorderEnabled = False
      Me._ibnKeyboard.pEnableWait = True
      Me._ibnKeyboard.pHasFocus = False
      Me._ibnKeyboard.pImage = BRIGHT_Framework.NImages.Images.EImages.KEYBOARD
      Me._ibnKeyboard.pIsDefault = False
      Me._ibnKeyboard.pPadding = 0
      Me._ibnKeyboard.pShadowEnabled = False
      Me._ibnKeyboard.pText = Nothing
      Me._ibnKeyboard.Size = New System.Drawing.Size(15, 15)
      Me._ibnKeyboard.TabIndex = 1
      Me._ibnKeyboard.TabStop = False
      Me._ibnKeyboard.Text = Nothing
      '
      'Phonecode
      '
      Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
      Me.Controls.Add(Me._ibnClear)
      Me.Controls.Add(Me._ibnKeyboard)
      Me.Controls.Add(Me._pnlRow3)
      Me.Controls.Add(Me._pnlRow2)
      Me.Controls.Add(Me._pnlRow1)
      Me.Name = "Phonecode"
      Me.Size = New System.Drawing.Size(240, 76)
      Me._pnlRow1.ResumeLayout(False)
      Me._pnlRow1.PerformLayout()
      Me._pnlRow2.ResumeLayout(False)
      Me._pnlRow2.PerformLayout()
      Me._pnlRow3.ResumeLayout(False)
      Me._pnlRow3.PerformLayout()
      Me.ResumeLayout(False)

    End Sub

    Friend WithEvents _pnlRow3 As System.Windows.Forms.Control
    Friend WithEvents _pnlRow2 As System.Windows.Forms.Control
    Friend WithEvents _pnlRow1 As System.Windows.Forms.Control
    Friend WithEvents _txtField1 As System.Windows.Forms.TextBox
    Friend WithEvents _txtField2 As System.Windows.Forms.TextBox
    Friend WithEvents _txtField3 As System.Windows.Forms.TextBox
    Friend WithEvents _txtField4 As System.Windows.Forms.TextBox
    Friend WithEvents _txtField5 As System.Windows.Forms.TextBox
    Friend WithEvents _txtField6 As System.Windows.Forms.TextBox
    Friend WithEvents _txtField7 As System.Windows.Forms.TextBox
    Friend WithEvents _txtField8 As System.Windows.Forms.TextBox
    Friend WithEvents _txtField9 As System.Windows.Forms.TextBox
    Friend WithEvents _lblField1 As System.Windows.Forms.Label
    Friend WithEvents _lblField2 As System.Windows.Forms.Label
    Friend WithEvents _lblField3 As System.Windows.Forms.Label
    Friend WithEvents _lblField4 As System.Windows.Forms.Label
    Friend WithEvents _lblField5 As System.Windows.Forms.Label
    Friend WithEvents _lblField6 As System.Windows.Forms.Label
    Friend WithEvents _lblField7 As System.Windows.Forms.Label
    Friend WithEvents _lblField8 As System.Windows.Forms.Label
    Friend WithEvents _lblField9 As System.Windows.Forms.Label
    Friend WithEvents _ibnClear As BRIGHT_Framework.NWindows.NControls.Button
    Friend WithEvents _ibnKeyboard As BRIGHT_Framework.NWindows.NControls.Button

#End Region

  End Class
End Namespace
