Namespace BRIGHT_Framework.NWindows.NControls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Keyboard
    Inherits System.Windows.Forms.UserControl

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.wPnlLine4 = New System.Windows.Forms.Panel
        Me.wBtnBackspace = New BRIGHT_Framework.NWindows.NControls.NKeyboard.Button
        Me.wBtnSpacebar = New BRIGHT_Framework.NWindows.NControls.NKeyboard.Button
        Me.wBtn123 = New BRIGHT_Framework.NWindows.NControls.NKeyboard.Button
        Me.wPnlLine3 = New System.Windows.Forms.Panel
        Me.wBtnEnter = New BRIGHT_Framework.NWindows.NControls.NKeyboard.Button
        Me.wBtnM = New BRIGHT_Framework.NWindows.NControls.NKeyboard.Button
        Me.wBtnN = New BRIGHT_Framework.NWindows.NControls.NKeyboard.Button
        Me.wBtnB = New BRIGHT_Framework.NWindows.NControls.NKeyboard.Button
        Me.wBtnV = New BRIGHT_Framework.NWindows.NControls.NKeyboard.Button
        Me.wBtnC = New BRIGHT_Framework.NWindows.NControls.NKeyboard.Button
        Me.wBtnX = New BRIGHT_Framework.NWindows.NControls.NKeyboard.Button
        Me.wBtnZ = New BRIGHT_Framework.NWindows.NControls.NKeyboard.Button
        Me.wBtnShift = New BRIGHT_Framework.NWindows.NControls.NKeyboard.Button
        Me.wPnlLine2 = New System.Windows.Forms.Panel
        Me.wBtnL = New BRIGHT_Framework.NWindows.NControls.NKeyboard.Button
        Me.wBtnK = New BRIGHT_Framework.NWindows.NControls.NKeyboard.Button
        Me.wBtnJ = New BRIGHT_Framework.NWindows.NControls.NKeyboard.Button
        Me.wBtnH = New BRIGHT_Framework.NWindows.NControls.NKeyboard.Button
        Me.qBtnG = New BRIGHT_Framework.NWindows.NControls.NKeyboard.Button
        Me.wBtnF = New BRIGHT_Framework.NWindows.NControls.NKeyboard.Button
        Me.wBtnD = New BRIGHT_Framework.NWindows.NControls.NKeyboard.Button
        Me.qBtnS = New BRIGHT_Framework.NWindows.NControls.NKeyboard.Button
        Me.wBtnA = New BRIGHT_Framework.NWindows.NControls.NKeyboard.Button
        Me.wPnlLine1 = New System.Windows.Forms.Panel
        Me.wBtnP = New BRIGHT_Framework.NWindows.NControls.NKeyboard.Button
        Me.wBtnO = New BRIGHT_Framework.NWindows.NControls.NKeyboard.Button
        Me.wBtnI = New BRIGHT_Framework.NWindows.NControls.NKeyboard.Button
        Me.wBtnU = New BRIGHT_Framework.NWindows.NControls.NKeyboard.Button
        Me.wBtnY = New BRIGHT_Framework.NWindows.NControls.NKeyboard.Button
        Me.wBtnT = New BRIGHT_Framework.NWindows.NControls.NKeyboard.Button
        Me.wBtnR = New BRIGHT_Framework.NWindows.NControls.NKeyboard.Button
        Me.wBtnE = New BRIGHT_Framework.NWindows.NControls.NKeyboard.Button
        Me.wBtnW = New BRIGHT_Framework.NWindows.NControls.NKeyboard.Button
        Me.wBtnQ = New BRIGHT_Framework.NWindows.NControls.NKeyboard.Button
        Me.wPnlLine4.SuspendLayout()
        Me.wPnlLine3.SuspendLayout()
        Me.wPnlLine2.SuspendLayout()
        Me.wPnlLine1.SuspendLayout()
        Me.SuspendLayout()
        '
        'wPnlLine4
        '
        Me.wPnlLine4.BackColor = System.Drawing.Color.Transparent
        Me.wPnlLine4.Controls.Add(Me.wBtnBackspace)
        Me.wPnlLine4.Controls.Add(Me.wBtnSpacebar)
        Me.wPnlLine4.Controls.Add(Me.wBtn123)
        Me.wPnlLine4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.wPnlLine4.Location = New System.Drawing.Point(0, 90)
        Me.wPnlLine4.Name = "wPnlLine4"
        Me.wPnlLine4.Size = New System.Drawing.Size(240, 30)
        '
        'wBtnBackspace
        '
        Me.wBtnBackspace.Location = New System.Drawing.Point(190, 0)
        Me.wBtnBackspace.Name = "wBtnBackspace"
        Me.wBtnBackspace.pCaps = False
        Me.wBtnBackspace.pColor = System.Drawing.Color.LightGray
        Me.wBtnBackspace.pIsChar = False
        Me.wBtnBackspace.pMode = BRIGHT_Framework.NWindows.NControls.NKeyboard.EMode.ALPHA
        Me.wBtnBackspace.pTextAlphaCaps = "<="
        Me.wBtnBackspace.pTextAlphaRegular = "<="
        Me.wBtnBackspace.pTextNumericCaps = "<="
        Me.wBtnBackspace.pTextNumericRegular = "<="
        Me.wBtnBackspace.Size = New System.Drawing.Size(50, 30)
        Me.wBtnBackspace.TabIndex = 24
        Me.wBtnBackspace.Text = "<="
        '
        'wBtnSpacebar
        '
        Me.wBtnSpacebar.Location = New System.Drawing.Point(50, 0)
        Me.wBtnSpacebar.Name = "wBtnSpacebar"
        Me.wBtnSpacebar.pCaps = False
        Me.wBtnSpacebar.pColor = System.Drawing.Color.LightGray
        Me.wBtnSpacebar.pIsChar = False
        Me.wBtnSpacebar.pMode = BRIGHT_Framework.NWindows.NControls.NKeyboard.EMode.ALPHA
        Me.wBtnSpacebar.pTextAlphaCaps = "___"
        Me.wBtnSpacebar.pTextAlphaRegular = "___"
        Me.wBtnSpacebar.pTextNumericCaps = "___"
        Me.wBtnSpacebar.pTextNumericRegular = "___"
        Me.wBtnSpacebar.Size = New System.Drawing.Size(140, 30)
        Me.wBtnSpacebar.TabIndex = 23
        Me.wBtnSpacebar.Text = "___"
        '
        'wBtn123
        '
        Me.wBtn123.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.wBtn123.Location = New System.Drawing.Point(0, 0)
        Me.wBtn123.Name = "wBtn123"
        Me.wBtn123.pCaps = True
        Me.wBtn123.pColor = System.Drawing.Color.LightGray
        Me.wBtn123.pIsChar = False
        Me.wBtn123.pMode = BRIGHT_Framework.NWindows.NControls.NKeyboard.EMode.ALPHA
        Me.wBtn123.pTextAlphaCaps = "123"
        Me.wBtn123.pTextAlphaRegular = "123"
        Me.wBtn123.pTextNumericCaps = "Abc"
        Me.wBtn123.pTextNumericRegular = "Abc"
        Me.wBtn123.Size = New System.Drawing.Size(50, 30)
        Me.wBtn123.TabIndex = 22
        Me.wBtn123.Text = "123"
        '
        'wPnlLine3
        '
        Me.wPnlLine3.BackColor = System.Drawing.Color.Transparent
        Me.wPnlLine3.Controls.Add(Me.wBtnEnter)
        Me.wPnlLine3.Controls.Add(Me.wBtnM)
        Me.wPnlLine3.Controls.Add(Me.wBtnN)
        Me.wPnlLine3.Controls.Add(Me.wBtnB)
        Me.wPnlLine3.Controls.Add(Me.wBtnV)
        Me.wPnlLine3.Controls.Add(Me.wBtnC)
        Me.wPnlLine3.Controls.Add(Me.wBtnX)
        Me.wPnlLine3.Controls.Add(Me.wBtnZ)
        Me.wPnlLine3.Controls.Add(Me.wBtnShift)
        Me.wPnlLine3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.wPnlLine3.Location = New System.Drawing.Point(0, 60)
        Me.wPnlLine3.Name = "wPnlLine3"
        Me.wPnlLine3.Size = New System.Drawing.Size(240, 30)
        '
        'wBtnEnter
        '
        Me.wBtnEnter.Location = New System.Drawing.Point(204, 0)
        Me.wBtnEnter.Name = "wBtnEnter"
        Me.wBtnEnter.pCaps = False
        Me.wBtnEnter.pColor = System.Drawing.Color.LightGray
        Me.wBtnEnter.pIsChar = False
        Me.wBtnEnter.pMode = BRIGHT_Framework.NWindows.NControls.NKeyboard.EMode.ALPHA
        Me.wBtnEnter.pTextAlphaCaps = "Enter"
        Me.wBtnEnter.pTextAlphaRegular = "Enter"
        Me.wBtnEnter.pTextNumericCaps = "Enter"
        Me.wBtnEnter.pTextNumericRegular = "Enter"
        Me.wBtnEnter.Size = New System.Drawing.Size(36, 30)
        Me.wBtnEnter.TabIndex = 27
        Me.wBtnEnter.Text = "Enter"
        '
        'wBtnM
        '
        Me.wBtnM.Location = New System.Drawing.Point(180, 0)
        Me.wBtnM.Name = "wBtnM"
        Me.wBtnM.pCaps = False
        Me.wBtnM.pColor = System.Drawing.Color.LightGray
        Me.wBtnM.pIsChar = True
        Me.wBtnM.pMode = BRIGHT_Framework.NWindows.NControls.NKeyboard.EMode.ALPHA
        Me.wBtnM.pTextAlphaCaps = "M"
        Me.wBtnM.pTextAlphaRegular = "m"
        Me.wBtnM.pTextNumericCaps = "ß"
        Me.wBtnM.pTextNumericRegular = ";"
        Me.wBtnM.Size = New System.Drawing.Size(24, 30)
        Me.wBtnM.TabIndex = 26
        Me.wBtnM.Text = "m"
        '
        'wBtnN
        '
        Me.wBtnN.Location = New System.Drawing.Point(156, 0)
        Me.wBtnN.Name = "wBtnN"
        Me.wBtnN.pCaps = False
        Me.wBtnN.pColor = System.Drawing.Color.LightGray
        Me.wBtnN.pIsChar = True
        Me.wBtnN.pMode = BRIGHT_Framework.NWindows.NControls.NKeyboard.EMode.ALPHA
        Me.wBtnN.pTextAlphaCaps = "N"
        Me.wBtnN.pTextAlphaRegular = "n"
        Me.wBtnN.pTextNumericCaps = "ï"
        Me.wBtnN.pTextNumericRegular = ":"
        Me.wBtnN.Size = New System.Drawing.Size(24, 30)
        Me.wBtnN.TabIndex = 25
        Me.wBtnN.Text = "n"
        '
        'wBtnB
        '
        Me.wBtnB.Location = New System.Drawing.Point(132, 0)
        Me.wBtnB.Name = "wBtnB"
        Me.wBtnB.pCaps = False
        Me.wBtnB.pColor = System.Drawing.Color.LightGray
        Me.wBtnB.pIsChar = True
        Me.wBtnB.pMode = BRIGHT_Framework.NWindows.NControls.NKeyboard.EMode.ALPHA
        Me.wBtnB.pTextAlphaCaps = "B"
        Me.wBtnB.pTextAlphaRegular = "b"
        Me.wBtnB.pTextNumericCaps = "ú"
        Me.wBtnB.pTextNumericRegular = "."
        Me.wBtnB.Size = New System.Drawing.Size(24, 30)
        Me.wBtnB.TabIndex = 24
        Me.wBtnB.Text = "b"
        '
        'wBtnV
        '
        Me.wBtnV.Location = New System.Drawing.Point(108, 0)
        Me.wBtnV.Name = "wBtnV"
        Me.wBtnV.pCaps = False
        Me.wBtnV.pColor = System.Drawing.Color.LightGray
        Me.wBtnV.pIsChar = True
        Me.wBtnV.pMode = BRIGHT_Framework.NWindows.NControls.NKeyboard.EMode.ALPHA
        Me.wBtnV.pTextAlphaCaps = "V"
        Me.wBtnV.pTextAlphaRegular = "v"
        Me.wBtnV.pTextNumericCaps = "ù"
        Me.wBtnV.pTextNumericRegular = ","
        Me.wBtnV.Size = New System.Drawing.Size(24, 30)
        Me.wBtnV.TabIndex = 23
        Me.wBtnV.Text = "v"
        '
        'wBtnC
        '
        Me.wBtnC.Location = New System.Drawing.Point(84, 0)
        Me.wBtnC.Name = "wBtnC"
        Me.wBtnC.pCaps = False
        Me.wBtnC.pColor = System.Drawing.Color.LightGray
        Me.wBtnC.pIsChar = True
        Me.wBtnC.pMode = BRIGHT_Framework.NWindows.NControls.NKeyboard.EMode.ALPHA
        Me.wBtnC.pTextAlphaCaps = "C"
        Me.wBtnC.pTextAlphaRegular = "c"
        Me.wBtnC.pTextNumericCaps = "é"
        Me.wBtnC.pTextNumericRegular = ">"
        Me.wBtnC.Size = New System.Drawing.Size(24, 30)
        Me.wBtnC.TabIndex = 22
        Me.wBtnC.Text = "c"
        '
        'wBtnX
        '
        Me.wBtnX.Location = New System.Drawing.Point(60, 0)
        Me.wBtnX.Name = "wBtnX"
        Me.wBtnX.pCaps = False
        Me.wBtnX.pColor = System.Drawing.Color.LightGray
        Me.wBtnX.pIsChar = True
        Me.wBtnX.pMode = BRIGHT_Framework.NWindows.NControls.NKeyboard.EMode.ALPHA
        Me.wBtnX.pTextAlphaCaps = "X"
        Me.wBtnX.pTextAlphaRegular = "x"
        Me.wBtnX.pTextNumericCaps = "è"
        Me.wBtnX.pTextNumericRegular = "<"
        Me.wBtnX.Size = New System.Drawing.Size(24, 30)
        Me.wBtnX.TabIndex = 21
        Me.wBtnX.Text = "x"
        '
        'wBtnZ
        '
        Me.wBtnZ.Location = New System.Drawing.Point(36, 0)
        Me.wBtnZ.Name = "wBtnZ"
        Me.wBtnZ.pCaps = False
        Me.wBtnZ.pColor = System.Drawing.Color.LightGray
        Me.wBtnZ.pIsChar = True
        Me.wBtnZ.pMode = BRIGHT_Framework.NWindows.NControls.NKeyboard.EMode.ALPHA
        Me.wBtnZ.pTextAlphaCaps = "Z"
        Me.wBtnZ.pTextAlphaRegular = "z"
        Me.wBtnZ.pTextNumericCaps = "ë"
        Me.wBtnZ.pTextNumericRegular = "?"
        Me.wBtnZ.Size = New System.Drawing.Size(24, 30)
        Me.wBtnZ.TabIndex = 20
        Me.wBtnZ.Text = "z"
        '
        'wBtnShift
        '
        Me.wBtnShift.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.wBtnShift.Location = New System.Drawing.Point(0, 0)
        Me.wBtnShift.Name = "wBtnShift"
        Me.wBtnShift.pCaps = False
        Me.wBtnShift.pColor = System.Drawing.Color.LightGray
        Me.wBtnShift.pIsChar = False
        Me.wBtnShift.pMode = BRIGHT_Framework.NWindows.NControls.NKeyboard.EMode.ALPHA
        Me.wBtnShift.pTextAlphaCaps = "Shift"
        Me.wBtnShift.pTextAlphaRegular = "Shift"
        Me.wBtnShift.pTextNumericCaps = "Shift"
        Me.wBtnShift.pTextNumericRegular = "Shift"
        Me.wBtnShift.Size = New System.Drawing.Size(36, 30)
        Me.wBtnShift.TabIndex = 19
        Me.wBtnShift.Text = "Shift"
        '
        'wPnlLine2
        '
        Me.wPnlLine2.BackColor = System.Drawing.Color.Transparent
        Me.wPnlLine2.Controls.Add(Me.wBtnL)
        Me.wPnlLine2.Controls.Add(Me.wBtnK)
        Me.wPnlLine2.Controls.Add(Me.wBtnJ)
        Me.wPnlLine2.Controls.Add(Me.wBtnH)
        Me.wPnlLine2.Controls.Add(Me.qBtnG)
        Me.wPnlLine2.Controls.Add(Me.wBtnF)
        Me.wPnlLine2.Controls.Add(Me.wBtnD)
        Me.wPnlLine2.Controls.Add(Me.qBtnS)
        Me.wPnlLine2.Controls.Add(Me.wBtnA)
        Me.wPnlLine2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.wPnlLine2.Location = New System.Drawing.Point(0, 30)
        Me.wPnlLine2.Name = "wPnlLine2"
        Me.wPnlLine2.Size = New System.Drawing.Size(240, 30)
        '
        'wBtnL
        '
        Me.wBtnL.Location = New System.Drawing.Point(192, 0)
        Me.wBtnL.Name = "wBtnL"
        Me.wBtnL.pCaps = False
        Me.wBtnL.pColor = System.Drawing.Color.LightGray
        Me.wBtnL.pIsChar = True
        Me.wBtnL.pMode = BRIGHT_Framework.NWindows.NControls.NKeyboard.EMode.ALPHA
        Me.wBtnL.pTextAlphaCaps = "L"
        Me.wBtnL.pTextAlphaRegular = "l"
        Me.wBtnL.pTextNumericCaps = "€"
        Me.wBtnL.pTextNumericRegular = "["
        Me.wBtnL.Size = New System.Drawing.Size(24, 30)
        Me.wBtnL.TabIndex = 18
        Me.wBtnL.Text = "l"
        '
        'wBtnK
        '
        Me.wBtnK.Location = New System.Drawing.Point(168, 0)
        Me.wBtnK.Name = "wBtnK"
        Me.wBtnK.pCaps = False
        Me.wBtnK.pColor = System.Drawing.Color.LightGray
        Me.wBtnK.pIsChar = True
        Me.wBtnK.pMode = BRIGHT_Framework.NWindows.NControls.NKeyboard.EMode.ALPHA
        Me.wBtnK.pTextAlphaCaps = "K"
        Me.wBtnK.pTextAlphaRegular = "k"
        Me.wBtnK.pTextNumericCaps = "ç"
        Me.wBtnK.pTextNumericRegular = "]"
        Me.wBtnK.Size = New System.Drawing.Size(24, 30)
        Me.wBtnK.TabIndex = 17
        Me.wBtnK.Text = "k"
        '
        'wBtnJ
        '
        Me.wBtnJ.Location = New System.Drawing.Point(144, 0)
        Me.wBtnJ.Name = "wBtnJ"
        Me.wBtnJ.pCaps = False
        Me.wBtnJ.pColor = System.Drawing.Color.LightGray
        Me.wBtnJ.pIsChar = True
        Me.wBtnJ.pMode = BRIGHT_Framework.NWindows.NControls.NKeyboard.EMode.ALPHA
        Me.wBtnJ.pTextAlphaCaps = "J"
        Me.wBtnJ.pTextAlphaRegular = "j"
        Me.wBtnJ.pTextNumericCaps = "É"
        Me.wBtnJ.pTextNumericRegular = "/"
        Me.wBtnJ.Size = New System.Drawing.Size(24, 30)
        Me.wBtnJ.TabIndex = 16
        Me.wBtnJ.Text = "j"
        '
        'wBtnH
        '
        Me.wBtnH.Location = New System.Drawing.Point(120, 0)
        Me.wBtnH.Name = "wBtnH"
        Me.wBtnH.pCaps = False
        Me.wBtnH.pColor = System.Drawing.Color.LightGray
        Me.wBtnH.pIsChar = True
        Me.wBtnH.pMode = BRIGHT_Framework.NWindows.NControls.NKeyboard.EMode.ALPHA
        Me.wBtnH.pTextAlphaCaps = "H"
        Me.wBtnH.pTextAlphaRegular = "h"
        Me.wBtnH.pTextNumericCaps = "æ"
        Me.wBtnH.pTextNumericRegular = "\"
        Me.wBtnH.Size = New System.Drawing.Size(24, 30)
        Me.wBtnH.TabIndex = 15
        Me.wBtnH.Text = "h"
        '
        'qBtnG
        '
        Me.qBtnG.Location = New System.Drawing.Point(96, 0)
        Me.qBtnG.Name = "qBtnG"
        Me.qBtnG.pCaps = False
        Me.qBtnG.pColor = System.Drawing.Color.LightGray
        Me.qBtnG.pIsChar = True
        Me.qBtnG.pMode = BRIGHT_Framework.NWindows.NControls.NKeyboard.EMode.ALPHA
        Me.qBtnG.pTextAlphaCaps = "G"
        Me.qBtnG.pTextAlphaRegular = "g"
        Me.qBtnG.pTextNumericCaps = "õ"
        Me.qBtnG.pTextNumericRegular = "|"
        Me.qBtnG.Size = New System.Drawing.Size(24, 30)
        Me.qBtnG.TabIndex = 14
        Me.qBtnG.Text = "g"
        '
        'wBtnF
        '
        Me.wBtnF.Location = New System.Drawing.Point(72, 0)
        Me.wBtnF.Name = "wBtnF"
        Me.wBtnF.pCaps = False
        Me.wBtnF.pColor = System.Drawing.Color.LightGray
        Me.wBtnF.pIsChar = True
        Me.wBtnF.pMode = BRIGHT_Framework.NWindows.NControls.NKeyboard.EMode.ALPHA
        Me.wBtnF.pTextAlphaCaps = "F"
        Me.wBtnF.pTextAlphaRegular = "f"
        Me.wBtnF.pTextNumericCaps = "ó"
        Me.wBtnF.pTextNumericRegular = "_"
        Me.wBtnF.Size = New System.Drawing.Size(24, 30)
        Me.wBtnF.TabIndex = 13
        Me.wBtnF.Text = "f"
        '
        'wBtnD
        '
        Me.wBtnD.Location = New System.Drawing.Point(48, 0)
        Me.wBtnD.Name = "wBtnD"
        Me.wBtnD.pCaps = False
        Me.wBtnD.pColor = System.Drawing.Color.LightGray
        Me.wBtnD.pIsChar = True
        Me.wBtnD.pMode = BRIGHT_Framework.NWindows.NControls.NKeyboard.EMode.ALPHA
        Me.wBtnD.pTextAlphaCaps = "D"
        Me.wBtnD.pTextAlphaRegular = "d"
        Me.wBtnD.pTextNumericCaps = "ò"
        Me.wBtnD.pTextNumericRegular = "="
        Me.wBtnD.Size = New System.Drawing.Size(24, 30)
        Me.wBtnD.TabIndex = 12
        Me.wBtnD.Text = "d"
        '
        'qBtnS
        '
        Me.qBtnS.Location = New System.Drawing.Point(24, 0)
        Me.qBtnS.Name = "qBtnS"
        Me.qBtnS.pCaps = False
        Me.qBtnS.pColor = System.Drawing.Color.LightGray
        Me.qBtnS.pIsChar = True
        Me.qBtnS.pMode = BRIGHT_Framework.NWindows.NControls.NKeyboard.EMode.ALPHA
        Me.qBtnS.pTextAlphaCaps = "S"
        Me.qBtnS.pTextAlphaRegular = "s"
        Me.qBtnS.pTextNumericCaps = "á"
        Me.qBtnS.pTextNumericRegular = "-"
        Me.qBtnS.Size = New System.Drawing.Size(24, 30)
        Me.qBtnS.TabIndex = 11
        Me.qBtnS.Text = "s"
        '
        'wBtnA
        '
        Me.wBtnA.Location = New System.Drawing.Point(0, 0)
        Me.wBtnA.Name = "wBtnA"
        Me.wBtnA.pCaps = False
        Me.wBtnA.pColor = System.Drawing.Color.LightGray
        Me.wBtnA.pIsChar = True
        Me.wBtnA.pMode = BRIGHT_Framework.NWindows.NControls.NKeyboard.EMode.ALPHA
        Me.wBtnA.pTextAlphaCaps = "A"
        Me.wBtnA.pTextAlphaRegular = "a"
        Me.wBtnA.pTextNumericCaps = "à"
        Me.wBtnA.pTextNumericRegular = "+"
        Me.wBtnA.Size = New System.Drawing.Size(24, 30)
        Me.wBtnA.TabIndex = 10
        Me.wBtnA.Text = "a"
        '
        'wPnlLine1
        '
        Me.wPnlLine1.BackColor = System.Drawing.Color.Transparent
        Me.wPnlLine1.Controls.Add(Me.wBtnP)
        Me.wPnlLine1.Controls.Add(Me.wBtnO)
        Me.wPnlLine1.Controls.Add(Me.wBtnI)
        Me.wPnlLine1.Controls.Add(Me.wBtnU)
        Me.wPnlLine1.Controls.Add(Me.wBtnY)
        Me.wPnlLine1.Controls.Add(Me.wBtnT)
        Me.wPnlLine1.Controls.Add(Me.wBtnR)
        Me.wPnlLine1.Controls.Add(Me.wBtnE)
        Me.wPnlLine1.Controls.Add(Me.wBtnW)
        Me.wPnlLine1.Controls.Add(Me.wBtnQ)
        Me.wPnlLine1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.wPnlLine1.Location = New System.Drawing.Point(0, 0)
        Me.wPnlLine1.Name = "wPnlLine1"
        Me.wPnlLine1.Size = New System.Drawing.Size(240, 30)
        '
        'wBtnP
        '
        Me.wBtnP.Location = New System.Drawing.Point(216, 0)
        Me.wBtnP.Name = "wBtnP"
        Me.wBtnP.pCaps = False
        Me.wBtnP.pColor = System.Drawing.Color.LightGray
        Me.wBtnP.pIsChar = True
        Me.wBtnP.pMode = BRIGHT_Framework.NWindows.NControls.NKeyboard.EMode.ALPHA
        Me.wBtnP.pTextAlphaCaps = "P"
        Me.wBtnP.pTextAlphaRegular = "p"
        Me.wBtnP.pTextNumericCaps = ")"
        Me.wBtnP.pTextNumericRegular = "0"
        Me.wBtnP.Size = New System.Drawing.Size(24, 30)
        Me.wBtnP.TabIndex = 9
        Me.wBtnP.Text = "p"
        '
        'wBtnO
        '
        Me.wBtnO.Location = New System.Drawing.Point(192, 0)
        Me.wBtnO.Name = "wBtnO"
        Me.wBtnO.pCaps = False
        Me.wBtnO.pColor = System.Drawing.Color.LightGray
        Me.wBtnO.pIsChar = True
        Me.wBtnO.pMode = BRIGHT_Framework.NWindows.NControls.NKeyboard.EMode.ALPHA
        Me.wBtnO.pTextAlphaCaps = "O"
        Me.wBtnO.pTextAlphaRegular = "o"
        Me.wBtnO.pTextNumericCaps = "("
        Me.wBtnO.pTextNumericRegular = "9"
        Me.wBtnO.Size = New System.Drawing.Size(24, 30)
        Me.wBtnO.TabIndex = 8
        Me.wBtnO.Text = "o"
        '
        'wBtnI
        '
        Me.wBtnI.Location = New System.Drawing.Point(168, 0)
        Me.wBtnI.Name = "wBtnI"
        Me.wBtnI.pCaps = False
        Me.wBtnI.pColor = System.Drawing.Color.LightGray
        Me.wBtnI.pIsChar = True
        Me.wBtnI.pMode = BRIGHT_Framework.NWindows.NControls.NKeyboard.EMode.ALPHA
        Me.wBtnI.pTextAlphaCaps = "I"
        Me.wBtnI.pTextAlphaRegular = "i"
        Me.wBtnI.pTextNumericCaps = "*"
        Me.wBtnI.pTextNumericRegular = "8"
        Me.wBtnI.Size = New System.Drawing.Size(24, 30)
        Me.wBtnI.TabIndex = 7
        Me.wBtnI.Text = "i"
        '
        'wBtnU
        '
        Me.wBtnU.Location = New System.Drawing.Point(144, 0)
        Me.wBtnU.Name = "wBtnU"
        Me.wBtnU.pCaps = False
        Me.wBtnU.pColor = System.Drawing.Color.LightGray
        Me.wBtnU.pIsChar = True
        Me.wBtnU.pMode = BRIGHT_Framework.NWindows.NControls.NKeyboard.EMode.ALPHA
        Me.wBtnU.pTextAlphaCaps = "U"
        Me.wBtnU.pTextAlphaRegular = "u"
        Me.wBtnU.pTextNumericCaps = "&"
        Me.wBtnU.pTextNumericRegular = "7"
        Me.wBtnU.Size = New System.Drawing.Size(24, 30)
        Me.wBtnU.TabIndex = 6
        Me.wBtnU.Text = "u"
        '
        'wBtnY
        '
        Me.wBtnY.Location = New System.Drawing.Point(120, 0)
        Me.wBtnY.Name = "wBtnY"
        Me.wBtnY.pCaps = False
        Me.wBtnY.pColor = System.Drawing.Color.LightGray
        Me.wBtnY.pIsChar = True
        Me.wBtnY.pMode = BRIGHT_Framework.NWindows.NControls.NKeyboard.EMode.ALPHA
        Me.wBtnY.pTextAlphaCaps = "Y"
        Me.wBtnY.pTextAlphaRegular = "y"
        Me.wBtnY.pTextNumericCaps = "^"
        Me.wBtnY.pTextNumericRegular = "6"
        Me.wBtnY.Size = New System.Drawing.Size(24, 30)
        Me.wBtnY.TabIndex = 5
        Me.wBtnY.Text = "y"
        '
        'wBtnT
        '
        Me.wBtnT.Location = New System.Drawing.Point(96, 0)
        Me.wBtnT.Name = "wBtnT"
        Me.wBtnT.pCaps = False
        Me.wBtnT.pColor = System.Drawing.Color.LightGray
        Me.wBtnT.pIsChar = True
        Me.wBtnT.pMode = BRIGHT_Framework.NWindows.NControls.NKeyboard.EMode.ALPHA
        Me.wBtnT.pTextAlphaCaps = "T"
        Me.wBtnT.pTextAlphaRegular = "t"
        Me.wBtnT.pTextNumericCaps = "%"
        Me.wBtnT.pTextNumericRegular = "5"
        Me.wBtnT.Size = New System.Drawing.Size(24, 30)
        Me.wBtnT.TabIndex = 4
        Me.wBtnT.Text = "t"
        '
        'wBtnR
        '
        Me.wBtnR.Location = New System.Drawing.Point(72, 0)
        Me.wBtnR.Name = "wBtnR"
        Me.wBtnR.pCaps = False
        Me.wBtnR.pColor = System.Drawing.Color.LightGray
        Me.wBtnR.pIsChar = True
        Me.wBtnR.pMode = BRIGHT_Framework.NWindows.NControls.NKeyboard.EMode.ALPHA
        Me.wBtnR.pTextAlphaCaps = "R"
        Me.wBtnR.pTextAlphaRegular = "r"
        Me.wBtnR.pTextNumericCaps = "$"
        Me.wBtnR.pTextNumericRegular = "4"
        Me.wBtnR.Size = New System.Drawing.Size(24, 30)
        Me.wBtnR.TabIndex = 3
        Me.wBtnR.Text = "r"
        '
        'wBtnE
        '
        Me.wBtnE.Location = New System.Drawing.Point(48, 0)
        Me.wBtnE.Name = "wBtnE"
        Me.wBtnE.pCaps = False
        Me.wBtnE.pColor = System.Drawing.Color.LightGray
        Me.wBtnE.pIsChar = True
        Me.wBtnE.pMode = BRIGHT_Framework.NWindows.NControls.NKeyboard.EMode.ALPHA
        Me.wBtnE.pTextAlphaCaps = "E"
        Me.wBtnE.pTextAlphaRegular = "e"
        Me.wBtnE.pTextNumericCaps = "#"
        Me.wBtnE.pTextNumericRegular = "3"
        Me.wBtnE.Size = New System.Drawing.Size(24, 30)
        Me.wBtnE.TabIndex = 2
        Me.wBtnE.Text = "e"
        '
        'wBtnW
        '
        Me.wBtnW.Location = New System.Drawing.Point(24, 0)
        Me.wBtnW.Name = "wBtnW"
        Me.wBtnW.pCaps = False
        Me.wBtnW.pColor = System.Drawing.Color.LightGray
        Me.wBtnW.pIsChar = True
        Me.wBtnW.pMode = BRIGHT_Framework.NWindows.NControls.NKeyboard.EMode.ALPHA
        Me.wBtnW.pTextAlphaCaps = "W"
        Me.wBtnW.pTextAlphaRegular = "w"
        Me.wBtnW.pTextNumericCaps = "@"
        Me.wBtnW.pTextNumericRegular = "2"
        Me.wBtnW.Size = New System.Drawing.Size(24, 30)
        Me.wBtnW.TabIndex = 1
        Me.wBtnW.Text = "w"
        '
        'wBtnQ
        '
        Me.wBtnQ.Location = New System.Drawing.Point(0, 0)
        Me.wBtnQ.Name = "wBtnQ"
        Me.wBtnQ.pCaps = False
        Me.wBtnQ.pColor = System.Drawing.Color.LightGray
        Me.wBtnQ.pIsChar = True
        Me.wBtnQ.pMode = BRIGHT_Framework.NWindows.NControls.NKeyboard.EMode.ALPHA
        Me.wBtnQ.pTextAlphaCaps = "Q"
        Me.wBtnQ.pTextAlphaRegular = "q"
        Me.wBtnQ.pTextNumericCaps = "!"
        Me.wBtnQ.pTextNumericRegular = "1"
        Me.wBtnQ.Size = New System.Drawing.Size(24, 30)
        Me.wBtnQ.TabIndex = 0
        Me.wBtnQ.Text = "q"
        '
        'Keyboard
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Controls.Add(Me.wPnlLine1)
        Me.Controls.Add(Me.wPnlLine2)
        Me.Controls.Add(Me.wPnlLine3)
        Me.Controls.Add(Me.wPnlLine4)
        Me.Name = "Keyboard"
        Me.Size = New System.Drawing.Size(240, 120)
        Me.wPnlLine4.ResumeLayout(False)
        Me.wPnlLine3.ResumeLayout(False)
        Me.wPnlLine2.ResumeLayout(False)
        Me.wPnlLine1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents wPnlLine4 As System.Windows.Forms.Panel
    Friend WithEvents wPnlLine3 As System.Windows.Forms.Panel
    Friend WithEvents wPnlLine2 As System.Windows.Forms.Panel
    Friend WithEvents wPnlLine1 As System.Windows.Forms.Panel
    Friend WithEvents wBtnQ As NKeyboard.Button
    Friend WithEvents wBtnP As NKeyboard.Button
    Friend WithEvents wBtnO As NKeyboard.Button
    Friend WithEvents wBtnI As NKeyboard.Button
    Friend WithEvents wBtnU As NKeyboard.Button
    Friend WithEvents wBtnY As NKeyboard.Button
    Friend WithEvents wBtnT As NKeyboard.Button
    Friend WithEvents wBtnR As NKeyboard.Button
    Friend WithEvents wBtnE As NKeyboard.Button
    Friend WithEvents wBtnW As NKeyboard.Button
    Friend WithEvents wBtnBackspace As NKeyboard.Button
    Friend WithEvents wBtnSpacebar As NKeyboard.Button
    Friend WithEvents wBtn123 As NKeyboard.Button
    Friend WithEvents wBtnEnter As NKeyboard.Button
    Friend WithEvents wBtnM As NKeyboard.Button
    Friend WithEvents wBtnN As NKeyboard.Button
    Friend WithEvents wBtnB As NKeyboard.Button
    Friend WithEvents wBtnV As NKeyboard.Button
    Friend WithEvents wBtnC As NKeyboard.Button
    Friend WithEvents wBtnX As NKeyboard.Button
    Friend WithEvents wBtnZ As NKeyboard.Button
    Friend WithEvents wBtnShift As NKeyboard.Button
    Friend WithEvents wBtnL As NKeyboard.Button
    Friend WithEvents wBtnK As NKeyboard.Button
    Friend WithEvents wBtnJ As NKeyboard.Button
    Friend WithEvents wBtnH As NKeyboard.Button
    Friend WithEvents qBtnG As NKeyboard.Button
    Friend WithEvents wBtnF As NKeyboard.Button
    Friend WithEvents wBtnD As NKeyboard.Button
    Friend WithEvents qBtnS As NKeyboard.Button
    Friend WithEvents wBtnA As NKeyboard.Button

End Class
End Namespace
