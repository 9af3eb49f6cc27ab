Namespace NWindows
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Monitor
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Monitor))
        Me.wIlsIcons = New System.Windows.Forms.ImageList(Me.components)
        Me.wPnlContent = New System.Windows.Forms.Panel()
        Me.wPnlList = New System.Windows.Forms.Panel()
        Me.wLvwMonitor = New System.Windows.Forms.ListView()
        Me.wChdRecord = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.wPnlNavigation = New System.Windows.Forms.Panel()
        Me.wBtnClear = New BRIGHT_Framework.NWindows.NControls.Button(Me.components)
        Me.wBtnLog = New BRIGHT_Framework.NWindows.NControls.Button(Me.components)
        Me.wBtnBack = New BRIGHT_Framework.NWindows.NControls.Button(Me.components)
        Me.wPnlContent.SuspendLayout()
        Me.wPnlList.SuspendLayout()
        Me.wPnlNavigation.SuspendLayout()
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
        'wIlsIcons
        '
        Me.wIlsIcons.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.wIlsIcons.ImageSize = New System.Drawing.Size(20, 20)
        Me.wIlsIcons.TransparentColor = System.Drawing.Color.Transparent
        '
        'wPnlContent
        '
        Me.wPnlContent.Controls.Add(Me.wPnlList)
        Me.wPnlContent.Controls.Add(Me.wPnlNavigation)
        Me.wPnlContent.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wPnlContent.Location = New System.Drawing.Point(0, 1)
        Me.wPnlContent.Name = "wPnlContent"
        Me.wPnlContent.Size = New System.Drawing.Size(600, 483)
        Me.wPnlContent.TabIndex = 15
        '
        'wPnlList
        '
        Me.wPnlList.Controls.Add(Me.wLvwMonitor)
        Me.wPnlList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wPnlList.Location = New System.Drawing.Point(0, 0)
        Me.wPnlList.Name = "wPnlList"
        Me.wPnlList.Padding = New System.Windows.Forms.Padding(5)
        Me.wPnlList.Size = New System.Drawing.Size(600, 423)
        Me.wPnlList.TabIndex = 1
        '
        'wLvwMonitor
        '
        Me.wLvwMonitor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.wLvwMonitor.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.wChdRecord})
        Me.wLvwMonitor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wLvwMonitor.Font = New System.Drawing.Font("Verdana", 10.0!)
        Me.wLvwMonitor.FullRowSelect = True
        Me.wLvwMonitor.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.wLvwMonitor.Location = New System.Drawing.Point(5, 5)
        Me.wLvwMonitor.MultiSelect = False
        Me.wLvwMonitor.Name = "wLvwMonitor"
        Me.wLvwMonitor.Size = New System.Drawing.Size(590, 413)
        Me.wLvwMonitor.SmallImageList = Me.wIlsIcons
        Me.wLvwMonitor.TabIndex = 2
        Me.wLvwMonitor.UseCompatibleStateImageBehavior = False
        Me.wLvwMonitor.View = System.Windows.Forms.View.Details
        '
        'wChdRecord
        '
        '
        'wPnlNavigation
        '
        Me.wPnlNavigation.Controls.Add(Me.wBtnClear)
        Me.wPnlNavigation.Controls.Add(Me.wBtnLog)
        Me.wPnlNavigation.Controls.Add(Me.wBtnBack)
        Me.wPnlNavigation.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.wPnlNavigation.Location = New System.Drawing.Point(0, 423)
        Me.wPnlNavigation.Name = "wPnlNavigation"
        Me.wPnlNavigation.Padding = New System.Windows.Forms.Padding(5)
        Me.wPnlNavigation.Size = New System.Drawing.Size(600, 60)
        Me.wPnlNavigation.TabIndex = 0
        '
        'wBtnClear
        '
        Me.wBtnClear.Dock = System.Windows.Forms.DockStyle.Right
        Me.wBtnClear.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.wBtnClear.ForeColor = System.Drawing.Color.Black
        Me.wBtnClear.Location = New System.Drawing.Point(495, 5)
        Me.wBtnClear.Name = "wBtnClear"
        Me.wBtnClear.pBackgroundColorFrom = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.wBtnClear.pBackgroundColorUntil = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.wBtnClear.pBorderEnabled = True
        Me.wBtnClear.pEnableWait = True
        Me.wBtnClear.pHasFocus = False
        Me.wBtnClear.pImage = BRIGHT_Framework.NImages.Images.EImages.Clear
        Me.wBtnClear.pIsDefault = False
        Me.wBtnClear.pPadding = 0
        Me.wBtnClear.pShadowEnabled = True
        Me.wBtnClear.pText = "$Clear"
        Me.wBtnClear.Size = New System.Drawing.Size(50, 50)
        Me.wBtnClear.TabIndex = 15
        Me.wBtnClear.Text = "$Clear"
        '
        'wBtnLog
        '
        Me.wBtnLog.Dock = System.Windows.Forms.DockStyle.Right
        Me.wBtnLog.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.wBtnLog.ForeColor = System.Drawing.Color.Black
        Me.wBtnLog.Location = New System.Drawing.Point(545, 5)
        Me.wBtnLog.Name = "wBtnLog"
        Me.wBtnLog.pBackgroundColorFrom = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.wBtnLog.pBackgroundColorUntil = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.wBtnLog.pBorderEnabled = True
        Me.wBtnLog.pEnableWait = True
        Me.wBtnLog.pHasFocus = False
        Me.wBtnLog.pImage = BRIGHT_Framework.NImages.Images.EImages.File
        Me.wBtnLog.pIsDefault = False
        Me.wBtnLog.pPadding = 0
        Me.wBtnLog.pShadowEnabled = True
        Me.wBtnLog.pText = "$Log enabled"
        Me.wBtnLog.Size = New System.Drawing.Size(50, 50)
        Me.wBtnLog.TabIndex = 17
        Me.wBtnLog.Text = "$Log enabled"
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
        Me.wBtnBack.TabIndex = 16
        Me.wBtnBack.Text = "$Back"
        '
        'Monitor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(600, 500)
        Me.Controls.Add(Me.wPnlContent)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Monitor"
        Me.pHeaderTitle = "BRIGHT-Net: Monitor"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "$Monitor"
        Me.Controls.SetChildIndex(Me.wPnlHeader, 0)
        Me.Controls.SetChildIndex(Me.wPnlFooter, 0)
        Me.Controls.SetChildIndex(Me.wPnlContent, 0)
        Me.wPnlContent.ResumeLayout(False)
        Me.wPnlList.ResumeLayout(False)
        Me.wPnlNavigation.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents wIlsIcons As System.Windows.Forms.ImageList
    Friend WithEvents wPnlContent As System.Windows.Forms.Panel
    Friend WithEvents wPnlList As System.Windows.Forms.Panel
    Friend WithEvents wLvwMonitor As System.Windows.Forms.ListView
    Friend WithEvents wChdRecord As System.Windows.Forms.ColumnHeader
    Friend WithEvents wPnlNavigation As System.Windows.Forms.Panel
    Friend WithEvents wBtnBack As BRIGHT_Framework.NWindows.NControls.Button
    Friend WithEvents wBtnClear As BRIGHT_Framework.NWindows.NControls.Button
    Friend WithEvents wBtnLog As BRIGHT_Framework.NWindows.NControls.Button
End Class
End Namespace
