Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.FileOpenDialog = New System.Windows.Forms.OpenFileDialog
        Me.FileSaveDialog = New System.Windows.Forms.SaveFileDialog
        Me.tmrDelayConnect = New System.Windows.Forms.Timer(Me.components)
        Me.tmrClr = New System.Windows.Forms.Timer(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.SerialPort1 = New System.IO.Ports.SerialPort(Me.components)
        Me.tmrDispDelay = New System.Windows.Forms.Timer(Me.components)
        Me.PnlBase = New System.Windows.Forms.Panel
        Me.tspTool = New System.Windows.Forms.ToolStrip
        Me.tsbOpen = New System.Windows.Forms.ToolStripButton
        Me.tsbSave = New System.Windows.Forms.ToolStripButton
        Me.toolStripSeparator = New System.Windows.Forms.ToolStripSeparator
        Me.tsbWrite = New System.Windows.Forms.ToolStripButton
        Me.tsbRead = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.tsbReboot = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator
        Me.ConnectButton = New System.Windows.Forms.ToolStripButton
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel
        Me.tspCmbPort = New System.Windows.Forms.ToolStripComboBox
        Me.tabMain = New System.Windows.Forms.TabControl
        Me.tpgSetConfig = New System.Windows.Forms.TabPage
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.btnMonRead = New System.Windows.Forms.Button
        Me.lblAiUni = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtAiValue = New System.Windows.Forms.TextBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Label27 = New System.Windows.Forms.Label
        Me.cmbAo1Type = New System.Windows.Forms.ComboBox
        Me.lblAo2MinUnit = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.lblAo1MinUnit = New System.Windows.Forms.Label
        Me.txtAiName = New System.Windows.Forms.TextBox
        Me.lblAo2MaxUnit = New System.Windows.Forms.Label
        Me.Label41 = New System.Windows.Forms.Label
        Me.lblAo1MaxUnit = New System.Windows.Forms.Label
        Me.cmbAo2Type = New System.Windows.Forms.ComboBox
        Me.cmbAiType = New System.Windows.Forms.ComboBox
        Me.nudAo2MinIn = New System.Windows.Forms.NumericUpDown
        Me.Label39 = New System.Windows.Forms.Label
        Me.nudAo2MaxIn = New System.Windows.Forms.NumericUpDown
        Me.Label2 = New System.Windows.Forms.Label
        Me.nudAo1MinIn = New System.Windows.Forms.NumericUpDown
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.nudAo1MaxIn = New System.Windows.Forms.NumericUpDown
        Me.Label29 = New System.Windows.Forms.Label
        Me.gpbAo = New System.Windows.Forms.GroupBox
        Me.tabSetAo = New System.Windows.Forms.TabControl
        Me.tpgAi = New System.Windows.Forms.TabPage
        Me.txtAiMinScal = New System.Windows.Forms.TextBox
        Me.txtAiMaxScal = New System.Windows.Forms.TextBox
        Me.txtAiMinIn = New System.Windows.Forms.TextBox
        Me.txtAiMaxIn = New System.Windows.Forms.TextBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.nudAiPoint = New System.Windows.Forms.NumericUpDown
        Me.txtAiUnit = New System.Windows.Forms.TextBox
        Me.tpgAo1 = New System.Windows.Forms.TabPage
        Me.Label48 = New System.Windows.Forms.Label
        Me.nudAo1Burn = New System.Windows.Forms.NumericUpDown
        Me.Label47 = New System.Windows.Forms.Label
        Me.txtAo1MinOut = New System.Windows.Forms.TextBox
        Me.txtAo1MaxOut = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.nudAo1Point = New System.Windows.Forms.NumericUpDown
        Me.txtAo1Unit = New System.Windows.Forms.TextBox
        Me.txtAo1Name = New System.Windows.Forms.TextBox
        Me.tpgAo2 = New System.Windows.Forms.TabPage
        Me.Label45 = New System.Windows.Forms.Label
        Me.nudAo2Burn = New System.Windows.Forms.NumericUpDown
        Me.Label46 = New System.Windows.Forms.Label
        Me.txtAo2MinOut = New System.Windows.Forms.TextBox
        Me.txtAo2MaxOut = New System.Windows.Forms.TextBox
        Me.Label30 = New System.Windows.Forms.Label
        Me.Label40 = New System.Windows.Forms.Label
        Me.Label42 = New System.Windows.Forms.Label
        Me.Label43 = New System.Windows.Forms.Label
        Me.Label44 = New System.Windows.Forms.Label
        Me.nudAo2Point = New System.Windows.Forms.NumericUpDown
        Me.txtAo2Unit = New System.Windows.Forms.TextBox
        Me.txtAo2Name = New System.Windows.Forms.TextBox
        Me.gpbSetPort = New System.Windows.Forms.GroupBox
        Me.cmbSetStation = New System.Windows.Forms.ComboBox
        Me.cmbProtocol = New System.Windows.Forms.ComboBox
        Me.cmbSetStopBit = New System.Windows.Forms.ComboBox
        Me.cmbSetParity = New System.Windows.Forms.ComboBox
        Me.cmbSetDataBit = New System.Windows.Forms.ComboBox
        Me.cmbSetBaudRate = New System.Windows.Forms.ComboBox
        Me.Label34 = New System.Windows.Forms.Label
        Me.label273 = New System.Windows.Forms.Label
        Me.label272 = New System.Windows.Forms.Label
        Me.label271 = New System.Windows.Forms.Label
        Me.label270 = New System.Windows.Forms.Label
        Me.Label35 = New System.Windows.Forms.Label
        Me.tpgInner = New System.Windows.Forms.TabPage
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.txtAo2MinOutDsp = New System.Windows.Forms.TextBox
        Me.txtAo2MaxOutDsp = New System.Windows.Forms.TextBox
        Me.txtAo2MinInDsp = New System.Windows.Forms.TextBox
        Me.txtAo2MaxInDsp = New System.Windows.Forms.TextBox
        Me.txtAo2TypeDsp = New System.Windows.Forms.TextBox
        Me.txtAo2UnitDsp = New System.Windows.Forms.TextBox
        Me.txtAo2NameDsp = New System.Windows.Forms.TextBox
        Me.Label57 = New System.Windows.Forms.Label
        Me.Label55 = New System.Windows.Forms.Label
        Me.Label65 = New System.Windows.Forms.Label
        Me.Label68 = New System.Windows.Forms.Label
        Me.Label56 = New System.Windows.Forms.Label
        Me.Label66 = New System.Windows.Forms.Label
        Me.Label67 = New System.Windows.Forms.Label
        Me.Label69 = New System.Windows.Forms.Label
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.txtAo1MinOutDsp = New System.Windows.Forms.TextBox
        Me.txtAo1MaxOutDsp = New System.Windows.Forms.TextBox
        Me.txtAo1MinInDsp = New System.Windows.Forms.TextBox
        Me.txtAo1MaxInDsp = New System.Windows.Forms.TextBox
        Me.txtAo1TypeDsp = New System.Windows.Forms.TextBox
        Me.txtAo1UnitDsp = New System.Windows.Forms.TextBox
        Me.txtAo1NameDsp = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label49 = New System.Windows.Forms.Label
        Me.Label52 = New System.Windows.Forms.Label
        Me.Label54 = New System.Windows.Forms.Label
        Me.Label50 = New System.Windows.Forms.Label
        Me.Label51 = New System.Windows.Forms.Label
        Me.Label53 = New System.Windows.Forms.Label
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.txtAiRterDsp = New System.Windows.Forms.TextBox
        Me.txtAiMinScalDsp = New System.Windows.Forms.TextBox
        Me.txtAiMaxScalDsp = New System.Windows.Forms.TextBox
        Me.txtAiMinInDsp = New System.Windows.Forms.TextBox
        Me.txtAiMaxInDsp = New System.Windows.Forms.TextBox
        Me.txtAiTypeDsp = New System.Windows.Forms.TextBox
        Me.txtAiUnitDsp = New System.Windows.Forms.TextBox
        Me.txtAiNameDsp = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label31 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label32 = New System.Windows.Forms.Label
        Me.Label38 = New System.Windows.Forms.Label
        Me.Label33 = New System.Windows.Forms.Label
        Me.Label37 = New System.Windows.Forms.Label
        Me.Label36 = New System.Windows.Forms.Label
        Me.tpgDebug = New System.Windows.Forms.TabPage
        Me.btnClear = New System.Windows.Forms.Button
        Me.btnSend = New System.Windows.Forms.Button
        Me.txtSend = New System.Windows.Forms.TextBox
        Me.txtRead = New System.Windows.Forms.TextBox
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.ToolStripStatusLabel3 = New System.Windows.Forms.ToolStripStatusLabel
        Me.TransferProgress = New System.Windows.Forms.ToolStripProgressBar
        Me.MenuBar = New System.Windows.Forms.MenuStrip
        Me.tsmiFile = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiOpen = New System.Windows.Forms.ToolStripMenuItem
        Me.toolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmiSave = New System.Windows.Forms.ToolStripMenuItem
        Me.toolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmiExit = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiModule = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiRead = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiWrite = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmiReboot = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiCal = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiCalAi = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiCalAo1 = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiCalAo2 = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiHelp = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiViewHelp = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmiAbout = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiCommunication = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiSetup = New System.Windows.Forms.ToolStripMenuItem
        Me.pnlHide = New System.Windows.Forms.Panel
        Me.PnlBase.SuspendLayout()
        Me.tspTool.SuspendLayout()
        Me.tabMain.SuspendLayout()
        Me.tpgSetConfig.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.nudAo2MinIn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudAo2MaxIn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudAo1MinIn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudAo1MaxIn, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gpbAo.SuspendLayout()
        Me.tabSetAo.SuspendLayout()
        Me.tpgAi.SuspendLayout()
        CType(Me.nudAiPoint, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpgAo1.SuspendLayout()
        CType(Me.nudAo1Burn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudAo1Point, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpgAo2.SuspendLayout()
        CType(Me.nudAo2Burn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudAo2Point, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gpbSetPort.SuspendLayout()
        Me.tpgInner.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.tpgDebug.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.MenuBar.SuspendLayout()
        Me.SuspendLayout()
        '
        'FileOpenDialog
        '
        Me.FileOpenDialog.FileName = "SC22"
        '
        'FileSaveDialog
        '
        Me.FileSaveDialog.FileName = "*.xml"
        '
        'tmrDelayConnect
        '
        Me.tmrDelayConnect.Interval = 5000
        '
        'tmrClr
        '
        Me.tmrClr.Interval = 2000
        '
        'SerialPort1
        '
        Me.SerialPort1.BaudRate = 115200
        '
        'tmrDispDelay
        '
        Me.tmrDispDelay.Interval = 1000
        '
        'PnlBase
        '
        Me.PnlBase.Controls.Add(Me.tspTool)
        Me.PnlBase.Controls.Add(Me.tabMain)
        Me.PnlBase.Controls.Add(Me.StatusStrip1)
        Me.PnlBase.Controls.Add(Me.MenuBar)
        Me.PnlBase.Controls.Add(Me.pnlHide)
        Me.PnlBase.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PnlBase.Location = New System.Drawing.Point(0, 0)
        Me.PnlBase.Name = "PnlBase"
        Me.PnlBase.Size = New System.Drawing.Size(592, 448)
        Me.PnlBase.TabIndex = 0
        '
        'tspTool
        '
        Me.tspTool.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbOpen, Me.tsbSave, Me.toolStripSeparator, Me.tsbWrite, Me.tsbRead, Me.ToolStripSeparator4, Me.tsbReboot, Me.ToolStripSeparator6, Me.ConnectButton, Me.ToolStripLabel1, Me.tspCmbPort})
        Me.tspTool.Location = New System.Drawing.Point(0, 24)
        Me.tspTool.Name = "tspTool"
        Me.tspTool.Size = New System.Drawing.Size(592, 25)
        Me.tspTool.TabIndex = 72
        Me.tspTool.Text = "ToolStrip1"
        '
        'tsbOpen
        '
        Me.tsbOpen.Image = CType(resources.GetObject("tsbOpen.Image"), System.Drawing.Image)
        Me.tsbOpen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbOpen.Name = "tsbOpen"
        Me.tsbOpen.Size = New System.Drawing.Size(56, 22)
        Me.tsbOpen.Text = "Open"
        Me.tsbOpen.ToolTipText = "Open File"
        '
        'tsbSave
        '
        Me.tsbSave.Image = CType(resources.GetObject("tsbSave.Image"), System.Drawing.Image)
        Me.tsbSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbSave.Name = "tsbSave"
        Me.tsbSave.Size = New System.Drawing.Size(51, 22)
        Me.tsbSave.Text = "Save"
        Me.tsbSave.ToolTipText = "Save File"
        '
        'toolStripSeparator
        '
        Me.toolStripSeparator.Name = "toolStripSeparator"
        Me.toolStripSeparator.Size = New System.Drawing.Size(6, 25)
        '
        'tsbWrite
        '
        Me.tsbWrite.Enabled = False
        Me.tsbWrite.Image = CType(resources.GetObject("tsbWrite.Image"), System.Drawing.Image)
        Me.tsbWrite.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbWrite.Name = "tsbWrite"
        Me.tsbWrite.Size = New System.Drawing.Size(55, 22)
        Me.tsbWrite.Text = "Write"
        Me.tsbWrite.ToolTipText = "Write Config"
        '
        'tsbRead
        '
        Me.tsbRead.Enabled = False
        Me.tsbRead.Image = CType(resources.GetObject("tsbRead.Image"), System.Drawing.Image)
        Me.tsbRead.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbRead.Name = "tsbRead"
        Me.tsbRead.Size = New System.Drawing.Size(53, 22)
        Me.tsbRead.Text = "Read"
        Me.tsbRead.ToolTipText = "Read Config"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
        '
        'tsbReboot
        '
        Me.tsbReboot.Enabled = False
        Me.tsbReboot.Image = CType(resources.GetObject("tsbReboot.Image"), System.Drawing.Image)
        Me.tsbReboot.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbReboot.Name = "tsbReboot"
        Me.tsbReboot.Size = New System.Drawing.Size(65, 22)
        Me.tsbReboot.Text = "Reboot"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 25)
        '
        'ConnectButton
        '
        Me.ConnectButton.Image = My.Resources.Resources.PngDiscon
        Me.ConnectButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ConnectButton.Name = "ConnectButton"
        Me.ConnectButton.Size = New System.Drawing.Size(72, 22)
        Me.ConnectButton.Text = "Connect"
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(69, 22)
        Me.ToolStripLabel1.Text = "Select Port :"
        Me.ToolStripLabel1.Visible = False
        '
        'tspCmbPort
        '
        Me.tspCmbPort.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.tspCmbPort.Name = "tspCmbPort"
        Me.tspCmbPort.Size = New System.Drawing.Size(121, 25)
        Me.tspCmbPort.Visible = False
        '
        'tabMain
        '
        Me.tabMain.Controls.Add(Me.tpgSetConfig)
        Me.tabMain.Controls.Add(Me.tpgInner)
        Me.tabMain.Controls.Add(Me.tpgDebug)
        Me.tabMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabMain.Location = New System.Drawing.Point(0, 24)
        Me.tabMain.Name = "tabMain"
        Me.tabMain.SelectedIndex = 0
        Me.tabMain.Size = New System.Drawing.Size(592, 402)
        Me.tabMain.TabIndex = 69
        '
        'tpgSetConfig
        '
        Me.tpgSetConfig.BackColor = System.Drawing.Color.LightGray
        Me.tpgSetConfig.Controls.Add(Me.Panel5)
        Me.tpgSetConfig.Controls.Add(Me.Panel1)
        Me.tpgSetConfig.Controls.Add(Me.gpbAo)
        Me.tpgSetConfig.Controls.Add(Me.gpbSetPort)
        Me.tpgSetConfig.Location = New System.Drawing.Point(4, 22)
        Me.tpgSetConfig.Name = "tpgSetConfig"
        Me.tpgSetConfig.Size = New System.Drawing.Size(584, 376)
        Me.tpgSetConfig.TabIndex = 3
        Me.tpgSetConfig.Text = "Set Config"
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.DarkKhaki
        Me.Panel5.Controls.Add(Me.btnMonRead)
        Me.Panel5.Controls.Add(Me.lblAiUni)
        Me.Panel5.Controls.Add(Me.Label5)
        Me.Panel5.Controls.Add(Me.txtAiValue)
        Me.Panel5.Location = New System.Drawing.Point(24, 17)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(536, 47)
        Me.Panel5.TabIndex = 261
        '
        'btnMonRead
        '
        Me.btnMonRead.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnMonRead.Enabled = False
        Me.btnMonRead.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnMonRead.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnMonRead.Location = New System.Drawing.Point(428, 11)
        Me.btnMonRead.Name = "btnMonRead"
        Me.btnMonRead.Size = New System.Drawing.Size(82, 24)
        Me.btnMonRead.TabIndex = 271
        Me.btnMonRead.Text = "Read Input"
        Me.btnMonRead.UseVisualStyleBackColor = False
        '
        'lblAiUni
        '
        Me.lblAiUni.AutoSize = True
        Me.lblAiUni.BackColor = System.Drawing.Color.Transparent
        Me.lblAiUni.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblAiUni.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblAiUni.Location = New System.Drawing.Point(347, 13)
        Me.lblAiUni.Name = "lblAiUni"
        Me.lblAiUni.Size = New System.Drawing.Size(34, 18)
        Me.lblAiUni.TabIndex = 270
        Me.lblAiUni.Text = "Unit"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Blue
        Me.Label5.Location = New System.Drawing.Point(57, 13)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(39, 18)
        Me.Label5.TabIndex = 268
        Me.Label5.Text = "Input"
        '
        'txtAiValue
        '
        Me.txtAiValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtAiValue.Location = New System.Drawing.Point(130, 10)
        Me.txtAiValue.Name = "txtAiValue"
        Me.txtAiValue.ReadOnly = True
        Me.txtAiValue.Size = New System.Drawing.Size(211, 24)
        Me.txtAiValue.TabIndex = 269
        Me.txtAiValue.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Panel1.Controls.Add(Me.Label27)
        Me.Panel1.Controls.Add(Me.cmbAo1Type)
        Me.Panel1.Controls.Add(Me.lblAo2MinUnit)
        Me.Panel1.Controls.Add(Me.Label15)
        Me.Panel1.Controls.Add(Me.lblAo1MinUnit)
        Me.Panel1.Controls.Add(Me.txtAiName)
        Me.Panel1.Controls.Add(Me.lblAo2MaxUnit)
        Me.Panel1.Controls.Add(Me.Label41)
        Me.Panel1.Controls.Add(Me.lblAo1MaxUnit)
        Me.Panel1.Controls.Add(Me.cmbAo2Type)
        Me.Panel1.Controls.Add(Me.cmbAiType)
        Me.Panel1.Controls.Add(Me.nudAo2MinIn)
        Me.Panel1.Controls.Add(Me.Label39)
        Me.Panel1.Controls.Add(Me.nudAo2MaxIn)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.nudAo1MinIn)
        Me.Panel1.Controls.Add(Me.Label24)
        Me.Panel1.Controls.Add(Me.Label28)
        Me.Panel1.Controls.Add(Me.nudAo1MaxIn)
        Me.Panel1.Controls.Add(Me.Label29)
        Me.Panel1.Location = New System.Drawing.Point(24, 81)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(536, 290)
        Me.Panel1.TabIndex = 260
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label27.ForeColor = System.Drawing.Color.Blue
        Me.Label27.Location = New System.Drawing.Point(15, 27)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(93, 16)
        Me.Label27.TabIndex = 202
        Me.Label27.Text = "Module Name"
        '
        'cmbAo1Type
        '
        Me.cmbAo1Type.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAo1Type.Enabled = False
        Me.cmbAo1Type.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmbAo1Type.FormattingEnabled = True
        Me.cmbAo1Type.Items.AddRange(New Object() {"Not Use", "---- Volt ----", "0 - 5V", "0 - 10V", "1 - 5V", "---- mA ----", "4 - 20mA"})
        Me.cmbAo1Type.Location = New System.Drawing.Point(130, 129)
        Me.cmbAo1Type.Name = "cmbAo1Type"
        Me.cmbAo1Type.Size = New System.Drawing.Size(80, 24)
        Me.cmbAo1Type.TabIndex = 233
        '
        'lblAo2MinUnit
        '
        Me.lblAo2MinUnit.AutoSize = True
        Me.lblAo2MinUnit.ForeColor = System.Drawing.Color.Black
        Me.lblAo2MinUnit.Location = New System.Drawing.Point(497, 250)
        Me.lblAo2MinUnit.Name = "lblAo2MinUnit"
        Me.lblAo2MinUnit.Size = New System.Drawing.Size(24, 13)
        Me.lblAo2MinUnit.TabIndex = 257
        Me.lblAo2MinUnit.Text = "unit"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.Blue
        Me.Label15.Location = New System.Drawing.Point(15, 132)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(91, 16)
        Me.Label15.TabIndex = 240
        Me.Label15.Text = "Output 1 Type"
        '
        'lblAo1MinUnit
        '
        Me.lblAo1MinUnit.AutoSize = True
        Me.lblAo1MinUnit.ForeColor = System.Drawing.Color.Black
        Me.lblAo1MinUnit.Location = New System.Drawing.Point(497, 165)
        Me.lblAo1MinUnit.Name = "lblAo1MinUnit"
        Me.lblAo1MinUnit.Size = New System.Drawing.Size(24, 13)
        Me.lblAo1MinUnit.TabIndex = 258
        Me.lblAo1MinUnit.Text = "unit"
        '
        'txtAiName
        '
        Me.txtAiName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtAiName.Location = New System.Drawing.Point(130, 24)
        Me.txtAiName.MaxLength = 16
        Me.txtAiName.Name = "txtAiName"
        Me.txtAiName.Size = New System.Drawing.Size(198, 22)
        Me.txtAiName.TabIndex = 199
        Me.txtAiName.Text = "OOOOOOOOOOOOOOOX"
        '
        'lblAo2MaxUnit
        '
        Me.lblAo2MaxUnit.AutoSize = True
        Me.lblAo2MaxUnit.ForeColor = System.Drawing.Color.Black
        Me.lblAo2MaxUnit.Location = New System.Drawing.Point(252, 251)
        Me.lblAo2MaxUnit.Name = "lblAo2MaxUnit"
        Me.lblAo2MaxUnit.Size = New System.Drawing.Size(24, 13)
        Me.lblAo2MaxUnit.TabIndex = 255
        Me.lblAo2MaxUnit.Text = "unit"
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label41.ForeColor = System.Drawing.Color.Blue
        Me.Label41.Location = New System.Drawing.Point(15, 217)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(91, 16)
        Me.Label41.TabIndex = 238
        Me.Label41.Text = "Output 2 Type"
        '
        'lblAo1MaxUnit
        '
        Me.lblAo1MaxUnit.AutoSize = True
        Me.lblAo1MaxUnit.ForeColor = System.Drawing.Color.Black
        Me.lblAo1MaxUnit.Location = New System.Drawing.Point(252, 166)
        Me.lblAo1MaxUnit.Name = "lblAo1MaxUnit"
        Me.lblAo1MaxUnit.Size = New System.Drawing.Size(24, 13)
        Me.lblAo1MaxUnit.TabIndex = 256
        Me.lblAo1MaxUnit.Text = "unit"
        '
        'cmbAo2Type
        '
        Me.cmbAo2Type.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAo2Type.Enabled = False
        Me.cmbAo2Type.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmbAo2Type.FormattingEnabled = True
        Me.cmbAo2Type.Items.AddRange(New Object() {"Not Use", "---- Volt ----", "0 - 5V", "0 - 10V", "1 - 5V", "---- mA ----", "4 - 20mA"})
        Me.cmbAo2Type.Location = New System.Drawing.Point(130, 214)
        Me.cmbAo2Type.Name = "cmbAo2Type"
        Me.cmbAo2Type.Size = New System.Drawing.Size(80, 24)
        Me.cmbAo2Type.TabIndex = 245
        '
        'cmbAiType
        '
        Me.cmbAiType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAiType.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmbAiType.FormattingEnabled = True
        Me.cmbAiType.Items.AddRange(New Object() {"Not Use", "--- TC ---", "TC Type R", "TC Type S", "TC Type K", "TC Type E", "TC Type J", "TC Type T", "TC Type B", "-- RTD --", "Cu 10", "Pt 100", "Pt 1000", "----- R -----", "0 - 600 Ohm", "0 - 1.2K Ohm", "0 - 4K Ohm", "--- Volt ---", "0 - 80mV", "0 - 150mV", "0 - 1V", "0 - 5V", "0 - 10V", "0 - 15V", "0 - 30V", "---- mA ----", "4 - 20mA", "0 - 20mA", "0 - 40mA"})
        Me.cmbAiType.Location = New System.Drawing.Point(130, 76)
        Me.cmbAiType.Name = "cmbAiType"
        Me.cmbAiType.Size = New System.Drawing.Size(105, 24)
        Me.cmbAiType.TabIndex = 198
        '
        'nudAo2MinIn
        '
        Me.nudAo2MinIn.Enabled = False
        Me.nudAo2MinIn.Location = New System.Drawing.Point(395, 246)
        Me.nudAo2MinIn.Minimum = New Decimal(New Integer() {100, 0, 0, -2147483648})
        Me.nudAo2MinIn.Name = "nudAo2MinIn"
        Me.nudAo2MinIn.Size = New System.Drawing.Size(96, 20)
        Me.nudAo2MinIn.TabIndex = 251
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.ForeColor = System.Drawing.Color.DarkRed
        Me.Label39.Location = New System.Drawing.Point(72, 168)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(54, 13)
        Me.Label39.TabIndex = 246
        Me.Label39.Text = "Max Input"
        '
        'nudAo2MaxIn
        '
        Me.nudAo2MaxIn.Enabled = False
        Me.nudAo2MaxIn.Location = New System.Drawing.Point(150, 249)
        Me.nudAo2MaxIn.Minimum = New Decimal(New Integer() {100, 0, 0, -2147483648})
        Me.nudAo2MaxIn.Name = "nudAo2MaxIn"
        Me.nudAo2MaxIn.Size = New System.Drawing.Size(96, 20)
        Me.nudAo2MaxIn.TabIndex = 250
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.DarkRed
        Me.Label2.Location = New System.Drawing.Point(325, 165)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(51, 13)
        Me.Label2.TabIndex = 247
        Me.Label2.Text = "Min Input"
        '
        'nudAo1MinIn
        '
        Me.nudAo1MinIn.Enabled = False
        Me.nudAo1MinIn.Location = New System.Drawing.Point(395, 161)
        Me.nudAo1MinIn.Minimum = New Decimal(New Integer() {100, 0, 0, -2147483648})
        Me.nudAo1MinIn.Name = "nudAo1MinIn"
        Me.nudAo1MinIn.Size = New System.Drawing.Size(96, 20)
        Me.nudAo1MinIn.TabIndex = 239
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label24.ForeColor = System.Drawing.Color.Blue
        Me.Label24.Location = New System.Drawing.Point(15, 79)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(71, 16)
        Me.Label24.TabIndex = 205
        Me.Label24.Text = "Input Type"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.ForeColor = System.Drawing.Color.DarkRed
        Me.Label28.Location = New System.Drawing.Point(325, 250)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(51, 13)
        Me.Label28.TabIndex = 245
        Me.Label28.Text = "Min Input"
        '
        'nudAo1MaxIn
        '
        Me.nudAo1MaxIn.Enabled = False
        Me.nudAo1MaxIn.Location = New System.Drawing.Point(150, 164)
        Me.nudAo1MaxIn.Minimum = New Decimal(New Integer() {100, 0, 0, -2147483648})
        Me.nudAo1MaxIn.Name = "nudAo1MaxIn"
        Me.nudAo1MaxIn.Size = New System.Drawing.Size(96, 20)
        Me.nudAo1MaxIn.TabIndex = 238
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.ForeColor = System.Drawing.Color.DarkRed
        Me.Label29.Location = New System.Drawing.Point(72, 251)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(54, 13)
        Me.Label29.TabIndex = 244
        Me.Label29.Text = "Max Input"
        '
        'gpbAo
        '
        Me.gpbAo.BackColor = System.Drawing.SystemColors.Control
        Me.gpbAo.Controls.Add(Me.tabSetAo)
        Me.gpbAo.Location = New System.Drawing.Point(536, 341)
        Me.gpbAo.Name = "gpbAo"
        Me.gpbAo.Size = New System.Drawing.Size(394, 342)
        Me.gpbAo.TabIndex = 5
        Me.gpbAo.TabStop = False
        Me.gpbAo.Text = "Set AnalogInput / AnalogOutput"
        Me.gpbAo.Visible = False
        '
        'tabSetAo
        '
        Me.tabSetAo.Controls.Add(Me.tpgAi)
        Me.tabSetAo.Controls.Add(Me.tpgAo1)
        Me.tabSetAo.Controls.Add(Me.tpgAo2)
        Me.tabSetAo.Location = New System.Drawing.Point(15, 22)
        Me.tabSetAo.Name = "tabSetAo"
        Me.tabSetAo.SelectedIndex = 0
        Me.tabSetAo.Size = New System.Drawing.Size(373, 314)
        Me.tabSetAo.TabIndex = 6
        '
        'tpgAi
        '
        Me.tpgAi.BackColor = System.Drawing.Color.LightGray
        Me.tpgAi.Controls.Add(Me.txtAiMinScal)
        Me.tpgAi.Controls.Add(Me.txtAiMaxScal)
        Me.tpgAi.Controls.Add(Me.txtAiMinIn)
        Me.tpgAi.Controls.Add(Me.txtAiMaxIn)
        Me.tpgAi.Controls.Add(Me.Label20)
        Me.tpgAi.Controls.Add(Me.Label21)
        Me.tpgAi.Controls.Add(Me.Label22)
        Me.tpgAi.Controls.Add(Me.Label23)
        Me.tpgAi.Controls.Add(Me.Label25)
        Me.tpgAi.Controls.Add(Me.Label26)
        Me.tpgAi.Controls.Add(Me.nudAiPoint)
        Me.tpgAi.Controls.Add(Me.txtAiUnit)
        Me.tpgAi.Location = New System.Drawing.Point(4, 22)
        Me.tpgAi.Name = "tpgAi"
        Me.tpgAi.Size = New System.Drawing.Size(365, 288)
        Me.tpgAi.TabIndex = 2
        Me.tpgAi.Text = "AnalogInput"
        '
        'txtAiMinScal
        '
        Me.txtAiMinScal.Enabled = False
        Me.txtAiMinScal.Location = New System.Drawing.Point(255, 158)
        Me.txtAiMinScal.Name = "txtAiMinScal"
        Me.txtAiMinScal.Size = New System.Drawing.Size(96, 20)
        Me.txtAiMinScal.TabIndex = 206
        '
        'txtAiMaxScal
        '
        Me.txtAiMaxScal.Enabled = False
        Me.txtAiMaxScal.Location = New System.Drawing.Point(78, 158)
        Me.txtAiMaxScal.Name = "txtAiMaxScal"
        Me.txtAiMaxScal.Size = New System.Drawing.Size(96, 20)
        Me.txtAiMaxScal.TabIndex = 205
        '
        'txtAiMinIn
        '
        Me.txtAiMinIn.Enabled = False
        Me.txtAiMinIn.Location = New System.Drawing.Point(255, 125)
        Me.txtAiMinIn.Name = "txtAiMinIn"
        Me.txtAiMinIn.Size = New System.Drawing.Size(96, 20)
        Me.txtAiMinIn.TabIndex = 204
        '
        'txtAiMaxIn
        '
        Me.txtAiMaxIn.Enabled = False
        Me.txtAiMaxIn.Location = New System.Drawing.Point(78, 125)
        Me.txtAiMaxIn.Name = "txtAiMaxIn"
        Me.txtAiMaxIn.Size = New System.Drawing.Size(96, 20)
        Me.txtAiMaxIn.TabIndex = 203
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label20.Location = New System.Drawing.Point(185, 162)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(62, 13)
        Me.Label20.TabIndex = 210
        Me.Label20.Text = "Min Scaling"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label21.Location = New System.Drawing.Point(14, 162)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(65, 13)
        Me.Label21.TabIndex = 209
        Me.Label21.Text = "Max Scaling"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label22.Location = New System.Drawing.Point(185, 129)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(51, 13)
        Me.Label22.TabIndex = 208
        Me.Label22.Text = "Min Input"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label23.Location = New System.Drawing.Point(14, 129)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(54, 13)
        Me.Label23.TabIndex = 207
        Me.Label23.Text = "Max Input"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label25.Location = New System.Drawing.Point(14, 96)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(31, 13)
        Me.Label25.TabIndex = 204
        Me.Label25.Text = "Point"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label26.Location = New System.Drawing.Point(185, 63)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(26, 13)
        Me.Label26.TabIndex = 203
        Me.Label26.Text = "Unit"
        '
        'nudAiPoint
        '
        Me.nudAiPoint.Enabled = False
        Me.nudAiPoint.ForeColor = System.Drawing.SystemColors.WindowText
        Me.nudAiPoint.Location = New System.Drawing.Point(78, 92)
        Me.nudAiPoint.Maximum = New Decimal(New Integer() {4, 0, 0, 0})
        Me.nudAiPoint.Name = "nudAiPoint"
        Me.nudAiPoint.Size = New System.Drawing.Size(30, 20)
        Me.nudAiPoint.TabIndex = 201
        '
        'txtAiUnit
        '
        Me.txtAiUnit.Enabled = False
        Me.txtAiUnit.Location = New System.Drawing.Point(255, 59)
        Me.txtAiUnit.MaxLength = 16
        Me.txtAiUnit.Name = "txtAiUnit"
        Me.txtAiUnit.Size = New System.Drawing.Size(96, 20)
        Me.txtAiUnit.TabIndex = 200
        '
        'tpgAo1
        '
        Me.tpgAo1.BackColor = System.Drawing.Color.LightGray
        Me.tpgAo1.Controls.Add(Me.Label48)
        Me.tpgAo1.Controls.Add(Me.nudAo1Burn)
        Me.tpgAo1.Controls.Add(Me.Label47)
        Me.tpgAo1.Controls.Add(Me.txtAo1MinOut)
        Me.tpgAo1.Controls.Add(Me.txtAo1MaxOut)
        Me.tpgAo1.Controls.Add(Me.Label13)
        Me.tpgAo1.Controls.Add(Me.Label14)
        Me.tpgAo1.Controls.Add(Me.Label16)
        Me.tpgAo1.Controls.Add(Me.Label17)
        Me.tpgAo1.Controls.Add(Me.Label18)
        Me.tpgAo1.Controls.Add(Me.nudAo1Point)
        Me.tpgAo1.Controls.Add(Me.txtAo1Unit)
        Me.tpgAo1.Controls.Add(Me.txtAo1Name)
        Me.tpgAo1.Location = New System.Drawing.Point(4, 22)
        Me.tpgAo1.Name = "tpgAo1"
        Me.tpgAo1.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgAo1.Size = New System.Drawing.Size(365, 288)
        Me.tpgAo1.TabIndex = 0
        Me.tpgAo1.Text = "AnalogOutput1"
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label48.Location = New System.Drawing.Point(303, 96)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(62, 13)
        Me.Label48.TabIndex = 255
        Me.Label48.Text = "% of Output"
        Me.Label48.Visible = False
        '
        'nudAo1Burn
        '
        Me.nudAo1Burn.Enabled = False
        Me.nudAo1Burn.Location = New System.Drawing.Point(255, 92)
        Me.nudAo1Burn.Name = "nudAo1Burn"
        Me.nudAo1Burn.Size = New System.Drawing.Size(42, 20)
        Me.nudAo1Burn.TabIndex = 237
        Me.nudAo1Burn.Visible = False
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label47.Location = New System.Drawing.Point(185, 96)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(44, 13)
        Me.Label47.TabIndex = 253
        Me.Label47.Text = "Burnout"
        Me.Label47.Visible = False
        '
        'txtAo1MinOut
        '
        Me.txtAo1MinOut.Enabled = False
        Me.txtAo1MinOut.Location = New System.Drawing.Point(255, 158)
        Me.txtAo1MinOut.Name = "txtAo1MinOut"
        Me.txtAo1MinOut.Size = New System.Drawing.Size(96, 20)
        Me.txtAo1MinOut.TabIndex = 241
        '
        'txtAo1MaxOut
        '
        Me.txtAo1MaxOut.Enabled = False
        Me.txtAo1MaxOut.Location = New System.Drawing.Point(78, 158)
        Me.txtAo1MaxOut.Name = "txtAo1MaxOut"
        Me.txtAo1MaxOut.Size = New System.Drawing.Size(96, 20)
        Me.txtAo1MaxOut.TabIndex = 240
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label13.Location = New System.Drawing.Point(185, 162)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(44, 13)
        Me.Label13.TabIndex = 243
        Me.Label13.Text = "Min Out"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label14.Location = New System.Drawing.Point(14, 162)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(47, 13)
        Me.Label14.TabIndex = 242
        Me.Label14.Text = "Max Out"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label16.Location = New System.Drawing.Point(14, 96)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(31, 13)
        Me.Label16.TabIndex = 239
        Me.Label16.Text = "Point"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label17.Location = New System.Drawing.Point(185, 63)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(26, 13)
        Me.Label17.TabIndex = 238
        Me.Label17.Text = "Unit"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label18.Location = New System.Drawing.Point(14, 63)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(35, 13)
        Me.Label18.TabIndex = 237
        Me.Label18.Text = "Name"
        '
        'nudAo1Point
        '
        Me.nudAo1Point.Enabled = False
        Me.nudAo1Point.Location = New System.Drawing.Point(78, 92)
        Me.nudAo1Point.Maximum = New Decimal(New Integer() {4, 0, 0, 0})
        Me.nudAo1Point.Name = "nudAo1Point"
        Me.nudAo1Point.Size = New System.Drawing.Size(30, 20)
        Me.nudAo1Point.TabIndex = 236
        '
        'txtAo1Unit
        '
        Me.txtAo1Unit.Enabled = False
        Me.txtAo1Unit.Location = New System.Drawing.Point(255, 59)
        Me.txtAo1Unit.MaxLength = 16
        Me.txtAo1Unit.Name = "txtAo1Unit"
        Me.txtAo1Unit.Size = New System.Drawing.Size(96, 20)
        Me.txtAo1Unit.TabIndex = 235
        '
        'txtAo1Name
        '
        Me.txtAo1Name.Enabled = False
        Me.txtAo1Name.Location = New System.Drawing.Point(78, 59)
        Me.txtAo1Name.MaxLength = 16
        Me.txtAo1Name.Name = "txtAo1Name"
        Me.txtAo1Name.Size = New System.Drawing.Size(96, 20)
        Me.txtAo1Name.TabIndex = 234
        '
        'tpgAo2
        '
        Me.tpgAo2.BackColor = System.Drawing.Color.LightGray
        Me.tpgAo2.Controls.Add(Me.Label45)
        Me.tpgAo2.Controls.Add(Me.nudAo2Burn)
        Me.tpgAo2.Controls.Add(Me.Label46)
        Me.tpgAo2.Controls.Add(Me.txtAo2MinOut)
        Me.tpgAo2.Controls.Add(Me.txtAo2MaxOut)
        Me.tpgAo2.Controls.Add(Me.Label30)
        Me.tpgAo2.Controls.Add(Me.Label40)
        Me.tpgAo2.Controls.Add(Me.Label42)
        Me.tpgAo2.Controls.Add(Me.Label43)
        Me.tpgAo2.Controls.Add(Me.Label44)
        Me.tpgAo2.Controls.Add(Me.nudAo2Point)
        Me.tpgAo2.Controls.Add(Me.txtAo2Unit)
        Me.tpgAo2.Controls.Add(Me.txtAo2Name)
        Me.tpgAo2.Location = New System.Drawing.Point(4, 22)
        Me.tpgAo2.Name = "tpgAo2"
        Me.tpgAo2.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgAo2.Size = New System.Drawing.Size(365, 288)
        Me.tpgAo2.TabIndex = 1
        Me.tpgAo2.Text = "AnalogOutput2"
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label45.Location = New System.Drawing.Point(303, 96)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(62, 13)
        Me.Label45.TabIndex = 253
        Me.Label45.Text = "% of Output"
        Me.Label45.Visible = False
        '
        'nudAo2Burn
        '
        Me.nudAo2Burn.Enabled = False
        Me.nudAo2Burn.Location = New System.Drawing.Point(255, 92)
        Me.nudAo2Burn.Name = "nudAo2Burn"
        Me.nudAo2Burn.Size = New System.Drawing.Size(42, 20)
        Me.nudAo2Burn.TabIndex = 249
        Me.nudAo2Burn.Visible = False
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label46.Location = New System.Drawing.Point(185, 96)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(44, 13)
        Me.Label46.TabIndex = 251
        Me.Label46.Text = "Burnout"
        Me.Label46.Visible = False
        '
        'txtAo2MinOut
        '
        Me.txtAo2MinOut.Enabled = False
        Me.txtAo2MinOut.Location = New System.Drawing.Point(255, 158)
        Me.txtAo2MinOut.Name = "txtAo2MinOut"
        Me.txtAo2MinOut.Size = New System.Drawing.Size(96, 20)
        Me.txtAo2MinOut.TabIndex = 253
        '
        'txtAo2MaxOut
        '
        Me.txtAo2MaxOut.Enabled = False
        Me.txtAo2MaxOut.Location = New System.Drawing.Point(78, 158)
        Me.txtAo2MaxOut.Name = "txtAo2MaxOut"
        Me.txtAo2MaxOut.Size = New System.Drawing.Size(96, 20)
        Me.txtAo2MaxOut.TabIndex = 252
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label30.Location = New System.Drawing.Point(185, 162)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(44, 13)
        Me.Label30.TabIndex = 241
        Me.Label30.Text = "Min Out"
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label40.Location = New System.Drawing.Point(14, 162)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(47, 13)
        Me.Label40.TabIndex = 240
        Me.Label40.Text = "Max Out"
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label42.Location = New System.Drawing.Point(14, 96)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(31, 13)
        Me.Label42.TabIndex = 237
        Me.Label42.Text = "Point"
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label43.Location = New System.Drawing.Point(185, 63)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(26, 13)
        Me.Label43.TabIndex = 236
        Me.Label43.Text = "Unit"
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label44.Location = New System.Drawing.Point(14, 63)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(35, 13)
        Me.Label44.TabIndex = 235
        Me.Label44.Text = "Name"
        '
        'nudAo2Point
        '
        Me.nudAo2Point.Enabled = False
        Me.nudAo2Point.Location = New System.Drawing.Point(78, 92)
        Me.nudAo2Point.Maximum = New Decimal(New Integer() {4, 0, 0, 0})
        Me.nudAo2Point.Name = "nudAo2Point"
        Me.nudAo2Point.Size = New System.Drawing.Size(30, 20)
        Me.nudAo2Point.TabIndex = 248
        '
        'txtAo2Unit
        '
        Me.txtAo2Unit.Enabled = False
        Me.txtAo2Unit.Location = New System.Drawing.Point(255, 59)
        Me.txtAo2Unit.MaxLength = 16
        Me.txtAo2Unit.Name = "txtAo2Unit"
        Me.txtAo2Unit.Size = New System.Drawing.Size(96, 20)
        Me.txtAo2Unit.TabIndex = 247
        '
        'txtAo2Name
        '
        Me.txtAo2Name.Enabled = False
        Me.txtAo2Name.Location = New System.Drawing.Point(78, 59)
        Me.txtAo2Name.MaxLength = 16
        Me.txtAo2Name.Name = "txtAo2Name"
        Me.txtAo2Name.Size = New System.Drawing.Size(96, 20)
        Me.txtAo2Name.TabIndex = 246
        '
        'gpbSetPort
        '
        Me.gpbSetPort.BackColor = System.Drawing.SystemColors.Control
        Me.gpbSetPort.Controls.Add(Me.cmbSetStation)
        Me.gpbSetPort.Controls.Add(Me.cmbProtocol)
        Me.gpbSetPort.Controls.Add(Me.cmbSetStopBit)
        Me.gpbSetPort.Controls.Add(Me.cmbSetParity)
        Me.gpbSetPort.Controls.Add(Me.cmbSetDataBit)
        Me.gpbSetPort.Controls.Add(Me.cmbSetBaudRate)
        Me.gpbSetPort.Controls.Add(Me.Label34)
        Me.gpbSetPort.Controls.Add(Me.label273)
        Me.gpbSetPort.Controls.Add(Me.label272)
        Me.gpbSetPort.Controls.Add(Me.label271)
        Me.gpbSetPort.Controls.Add(Me.label270)
        Me.gpbSetPort.Controls.Add(Me.Label35)
        Me.gpbSetPort.ForeColor = System.Drawing.Color.DarkGoldenrod
        Me.gpbSetPort.Location = New System.Drawing.Point(550, 355)
        Me.gpbSetPort.Name = "gpbSetPort"
        Me.gpbSetPort.Size = New System.Drawing.Size(168, 194)
        Me.gpbSetPort.TabIndex = 56
        Me.gpbSetPort.TabStop = False
        Me.gpbSetPort.Text = "Device Port Setting"
        Me.gpbSetPort.Visible = False
        '
        'cmbSetStation
        '
        Me.cmbSetStation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSetStation.ForeColor = System.Drawing.Color.RoyalBlue
        Me.cmbSetStation.FormattingEnabled = True
        Me.cmbSetStation.Location = New System.Drawing.Point(69, 32)
        Me.cmbSetStation.Name = "cmbSetStation"
        Me.cmbSetStation.Size = New System.Drawing.Size(46, 21)
        Me.cmbSetStation.TabIndex = 59
        '
        'cmbProtocol
        '
        Me.cmbProtocol.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbProtocol.ForeColor = System.Drawing.Color.RoyalBlue
        Me.cmbProtocol.FormattingEnabled = True
        Me.cmbProtocol.Items.AddRange(New Object() {"Zaldedor ASCII", "Modbus ASCII", "Modbus RTU"})
        Me.cmbProtocol.Location = New System.Drawing.Point(69, 157)
        Me.cmbProtocol.Name = "cmbProtocol"
        Me.cmbProtocol.Size = New System.Drawing.Size(91, 21)
        Me.cmbProtocol.TabIndex = 64
        '
        'cmbSetStopBit
        '
        Me.cmbSetStopBit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSetStopBit.ForeColor = System.Drawing.Color.RoyalBlue
        Me.cmbSetStopBit.FormattingEnabled = True
        Me.cmbSetStopBit.Items.AddRange(New Object() {"1", "2"})
        Me.cmbSetStopBit.Location = New System.Drawing.Point(69, 132)
        Me.cmbSetStopBit.Name = "cmbSetStopBit"
        Me.cmbSetStopBit.Size = New System.Drawing.Size(35, 21)
        Me.cmbSetStopBit.TabIndex = 63
        '
        'cmbSetParity
        '
        Me.cmbSetParity.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSetParity.ForeColor = System.Drawing.Color.RoyalBlue
        Me.cmbSetParity.FormattingEnabled = True
        Me.cmbSetParity.Items.AddRange(New Object() {"None", "Odd", "Even"})
        Me.cmbSetParity.Location = New System.Drawing.Point(69, 107)
        Me.cmbSetParity.Name = "cmbSetParity"
        Me.cmbSetParity.Size = New System.Drawing.Size(51, 21)
        Me.cmbSetParity.TabIndex = 62
        '
        'cmbSetDataBit
        '
        Me.cmbSetDataBit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSetDataBit.ForeColor = System.Drawing.Color.RoyalBlue
        Me.cmbSetDataBit.FormattingEnabled = True
        Me.cmbSetDataBit.Items.AddRange(New Object() {"8", "7"})
        Me.cmbSetDataBit.Location = New System.Drawing.Point(69, 82)
        Me.cmbSetDataBit.Name = "cmbSetDataBit"
        Me.cmbSetDataBit.Size = New System.Drawing.Size(35, 21)
        Me.cmbSetDataBit.TabIndex = 61
        '
        'cmbSetBaudRate
        '
        Me.cmbSetBaudRate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSetBaudRate.ForeColor = System.Drawing.Color.RoyalBlue
        Me.cmbSetBaudRate.FormattingEnabled = True
        Me.cmbSetBaudRate.Items.AddRange(New Object() {"4800", "9600", "19200", "57600", "115200"})
        Me.cmbSetBaudRate.Location = New System.Drawing.Point(69, 57)
        Me.cmbSetBaudRate.Name = "cmbSetBaudRate"
        Me.cmbSetBaudRate.Size = New System.Drawing.Size(61, 21)
        Me.cmbSetBaudRate.TabIndex = 60
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label34.Location = New System.Drawing.Point(8, 160)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(46, 13)
        Me.Label34.TabIndex = 58
        Me.Label34.Text = "Protocol"
        '
        'label273
        '
        Me.label273.AutoSize = True
        Me.label273.ForeColor = System.Drawing.Color.RoyalBlue
        Me.label273.Location = New System.Drawing.Point(8, 135)
        Me.label273.Name = "label273"
        Me.label273.Size = New System.Drawing.Size(44, 13)
        Me.label273.TabIndex = 56
        Me.label273.Text = "Stop Bit"
        '
        'label272
        '
        Me.label272.AutoSize = True
        Me.label272.ForeColor = System.Drawing.Color.RoyalBlue
        Me.label272.Location = New System.Drawing.Point(8, 110)
        Me.label272.Name = "label272"
        Me.label272.Size = New System.Drawing.Size(33, 13)
        Me.label272.TabIndex = 55
        Me.label272.Text = "Parity"
        '
        'label271
        '
        Me.label271.AutoSize = True
        Me.label271.ForeColor = System.Drawing.Color.RoyalBlue
        Me.label271.Location = New System.Drawing.Point(8, 85)
        Me.label271.Name = "label271"
        Me.label271.Size = New System.Drawing.Size(50, 13)
        Me.label271.TabIndex = 54
        Me.label271.Text = "Data Bits"
        '
        'label270
        '
        Me.label270.AutoSize = True
        Me.label270.ForeColor = System.Drawing.Color.RoyalBlue
        Me.label270.Location = New System.Drawing.Point(8, 60)
        Me.label270.Name = "label270"
        Me.label270.Size = New System.Drawing.Size(58, 13)
        Me.label270.TabIndex = 53
        Me.label270.Text = "Baud Rate"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label35.Location = New System.Drawing.Point(8, 35)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(40, 13)
        Me.Label35.TabIndex = 52
        Me.Label35.Text = "Station"
        '
        'tpgInner
        '
        Me.tpgInner.BackColor = System.Drawing.Color.LightGray
        Me.tpgInner.Controls.Add(Me.GroupBox1)
        Me.tpgInner.Location = New System.Drawing.Point(4, 22)
        Me.tpgInner.Name = "tpgInner"
        Me.tpgInner.Size = New System.Drawing.Size(584, 376)
        Me.tpgInner.TabIndex = 5
        Me.tpgInner.Text = "Inner"
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.LightGray
        Me.GroupBox1.Controls.Add(Me.Panel4)
        Me.GroupBox1.Controls.Add(Me.Panel3)
        Me.GroupBox1.Controls.Add(Me.Panel2)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 70)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(559, 246)
        Me.GroupBox1.TabIndex = 249
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Config"
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel4.Controls.Add(Me.txtAo2MinOutDsp)
        Me.Panel4.Controls.Add(Me.txtAo2MaxOutDsp)
        Me.Panel4.Controls.Add(Me.txtAo2MinInDsp)
        Me.Panel4.Controls.Add(Me.txtAo2MaxInDsp)
        Me.Panel4.Controls.Add(Me.txtAo2TypeDsp)
        Me.Panel4.Controls.Add(Me.txtAo2UnitDsp)
        Me.Panel4.Controls.Add(Me.txtAo2NameDsp)
        Me.Panel4.Controls.Add(Me.Label57)
        Me.Panel4.Controls.Add(Me.Label55)
        Me.Panel4.Controls.Add(Me.Label65)
        Me.Panel4.Controls.Add(Me.Label68)
        Me.Panel4.Controls.Add(Me.Label56)
        Me.Panel4.Controls.Add(Me.Label66)
        Me.Panel4.Controls.Add(Me.Label67)
        Me.Panel4.Controls.Add(Me.Label69)
        Me.Panel4.Location = New System.Drawing.Point(381, 20)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(169, 215)
        Me.Panel4.TabIndex = 245
        '
        'txtAo2MinOutDsp
        '
        Me.txtAo2MinOutDsp.Location = New System.Drawing.Point(58, 162)
        Me.txtAo2MinOutDsp.Name = "txtAo2MinOutDsp"
        Me.txtAo2MinOutDsp.ReadOnly = True
        Me.txtAo2MinOutDsp.Size = New System.Drawing.Size(100, 20)
        Me.txtAo2MinOutDsp.TabIndex = 273
        Me.txtAo2MinOutDsp.TabStop = False
        '
        'txtAo2MaxOutDsp
        '
        Me.txtAo2MaxOutDsp.Location = New System.Drawing.Point(58, 140)
        Me.txtAo2MaxOutDsp.Name = "txtAo2MaxOutDsp"
        Me.txtAo2MaxOutDsp.ReadOnly = True
        Me.txtAo2MaxOutDsp.Size = New System.Drawing.Size(100, 20)
        Me.txtAo2MaxOutDsp.TabIndex = 272
        Me.txtAo2MaxOutDsp.TabStop = False
        '
        'txtAo2MinInDsp
        '
        Me.txtAo2MinInDsp.Location = New System.Drawing.Point(58, 118)
        Me.txtAo2MinInDsp.Name = "txtAo2MinInDsp"
        Me.txtAo2MinInDsp.ReadOnly = True
        Me.txtAo2MinInDsp.Size = New System.Drawing.Size(100, 20)
        Me.txtAo2MinInDsp.TabIndex = 271
        Me.txtAo2MinInDsp.TabStop = False
        '
        'txtAo2MaxInDsp
        '
        Me.txtAo2MaxInDsp.Location = New System.Drawing.Point(58, 96)
        Me.txtAo2MaxInDsp.Name = "txtAo2MaxInDsp"
        Me.txtAo2MaxInDsp.ReadOnly = True
        Me.txtAo2MaxInDsp.Size = New System.Drawing.Size(100, 20)
        Me.txtAo2MaxInDsp.TabIndex = 270
        Me.txtAo2MaxInDsp.TabStop = False
        '
        'txtAo2TypeDsp
        '
        Me.txtAo2TypeDsp.Location = New System.Drawing.Point(58, 74)
        Me.txtAo2TypeDsp.Name = "txtAo2TypeDsp"
        Me.txtAo2TypeDsp.ReadOnly = True
        Me.txtAo2TypeDsp.Size = New System.Drawing.Size(100, 20)
        Me.txtAo2TypeDsp.TabIndex = 269
        Me.txtAo2TypeDsp.TabStop = False
        '
        'txtAo2UnitDsp
        '
        Me.txtAo2UnitDsp.Location = New System.Drawing.Point(58, 52)
        Me.txtAo2UnitDsp.Name = "txtAo2UnitDsp"
        Me.txtAo2UnitDsp.ReadOnly = True
        Me.txtAo2UnitDsp.Size = New System.Drawing.Size(100, 20)
        Me.txtAo2UnitDsp.TabIndex = 268
        Me.txtAo2UnitDsp.TabStop = False
        '
        'txtAo2NameDsp
        '
        Me.txtAo2NameDsp.Location = New System.Drawing.Point(58, 30)
        Me.txtAo2NameDsp.Name = "txtAo2NameDsp"
        Me.txtAo2NameDsp.ReadOnly = True
        Me.txtAo2NameDsp.Size = New System.Drawing.Size(100, 20)
        Me.txtAo2NameDsp.TabIndex = 267
        Me.txtAo2NameDsp.TabStop = False
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.BackColor = System.Drawing.Color.Gold
        Me.Label57.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label57.ForeColor = System.Drawing.Color.Maroon
        Me.Label57.Location = New System.Drawing.Point(39, 7)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(86, 15)
        Me.Label57.TabIndex = 260
        Me.Label57.Text = "Analog Output 2"
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.ForeColor = System.Drawing.Color.Blue
        Me.Label55.Location = New System.Drawing.Point(6, 121)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(36, 13)
        Me.Label55.TabIndex = 239
        Me.Label55.Text = "Min In"
        '
        'Label65
        '
        Me.Label65.AutoSize = True
        Me.Label65.ForeColor = System.Drawing.Color.Blue
        Me.Label65.Location = New System.Drawing.Point(6, 165)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(44, 13)
        Me.Label65.TabIndex = 232
        Me.Label65.Text = "Min Out"
        '
        'Label68
        '
        Me.Label68.AutoSize = True
        Me.Label68.ForeColor = System.Drawing.Color.Blue
        Me.Label68.Location = New System.Drawing.Point(6, 55)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(26, 13)
        Me.Label68.TabIndex = 229
        Me.Label68.Text = "Unit"
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.ForeColor = System.Drawing.Color.Blue
        Me.Label56.Location = New System.Drawing.Point(6, 99)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(39, 13)
        Me.Label56.TabIndex = 238
        Me.Label56.Text = "Max In"
        '
        'Label66
        '
        Me.Label66.AutoSize = True
        Me.Label66.ForeColor = System.Drawing.Color.Blue
        Me.Label66.Location = New System.Drawing.Point(6, 143)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(47, 13)
        Me.Label66.TabIndex = 231
        Me.Label66.Text = "Max Out"
        '
        'Label67
        '
        Me.Label67.AutoSize = True
        Me.Label67.ForeColor = System.Drawing.Color.Blue
        Me.Label67.Location = New System.Drawing.Point(6, 77)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(31, 13)
        Me.Label67.TabIndex = 230
        Me.Label67.Text = "Type"
        '
        'Label69
        '
        Me.Label69.AutoSize = True
        Me.Label69.ForeColor = System.Drawing.Color.Blue
        Me.Label69.Location = New System.Drawing.Point(6, 33)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(35, 13)
        Me.Label69.TabIndex = 228
        Me.Label69.Text = "Name"
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel3.Controls.Add(Me.txtAo1MinOutDsp)
        Me.Panel3.Controls.Add(Me.txtAo1MaxOutDsp)
        Me.Panel3.Controls.Add(Me.txtAo1MinInDsp)
        Me.Panel3.Controls.Add(Me.txtAo1MaxInDsp)
        Me.Panel3.Controls.Add(Me.txtAo1TypeDsp)
        Me.Panel3.Controls.Add(Me.txtAo1UnitDsp)
        Me.Panel3.Controls.Add(Me.txtAo1NameDsp)
        Me.Panel3.Controls.Add(Me.Label12)
        Me.Panel3.Controls.Add(Me.Label19)
        Me.Panel3.Controls.Add(Me.Label49)
        Me.Panel3.Controls.Add(Me.Label52)
        Me.Panel3.Controls.Add(Me.Label54)
        Me.Panel3.Controls.Add(Me.Label50)
        Me.Panel3.Controls.Add(Me.Label51)
        Me.Panel3.Controls.Add(Me.Label53)
        Me.Panel3.Location = New System.Drawing.Point(206, 20)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(169, 215)
        Me.Panel3.TabIndex = 230
        '
        'txtAo1MinOutDsp
        '
        Me.txtAo1MinOutDsp.Location = New System.Drawing.Point(58, 162)
        Me.txtAo1MinOutDsp.Name = "txtAo1MinOutDsp"
        Me.txtAo1MinOutDsp.ReadOnly = True
        Me.txtAo1MinOutDsp.Size = New System.Drawing.Size(100, 20)
        Me.txtAo1MinOutDsp.TabIndex = 266
        Me.txtAo1MinOutDsp.TabStop = False
        '
        'txtAo1MaxOutDsp
        '
        Me.txtAo1MaxOutDsp.Location = New System.Drawing.Point(58, 140)
        Me.txtAo1MaxOutDsp.Name = "txtAo1MaxOutDsp"
        Me.txtAo1MaxOutDsp.ReadOnly = True
        Me.txtAo1MaxOutDsp.Size = New System.Drawing.Size(100, 20)
        Me.txtAo1MaxOutDsp.TabIndex = 265
        Me.txtAo1MaxOutDsp.TabStop = False
        '
        'txtAo1MinInDsp
        '
        Me.txtAo1MinInDsp.Location = New System.Drawing.Point(58, 118)
        Me.txtAo1MinInDsp.Name = "txtAo1MinInDsp"
        Me.txtAo1MinInDsp.ReadOnly = True
        Me.txtAo1MinInDsp.Size = New System.Drawing.Size(100, 20)
        Me.txtAo1MinInDsp.TabIndex = 264
        Me.txtAo1MinInDsp.TabStop = False
        '
        'txtAo1MaxInDsp
        '
        Me.txtAo1MaxInDsp.Location = New System.Drawing.Point(58, 96)
        Me.txtAo1MaxInDsp.Name = "txtAo1MaxInDsp"
        Me.txtAo1MaxInDsp.ReadOnly = True
        Me.txtAo1MaxInDsp.Size = New System.Drawing.Size(100, 20)
        Me.txtAo1MaxInDsp.TabIndex = 263
        Me.txtAo1MaxInDsp.TabStop = False
        '
        'txtAo1TypeDsp
        '
        Me.txtAo1TypeDsp.Location = New System.Drawing.Point(58, 74)
        Me.txtAo1TypeDsp.Name = "txtAo1TypeDsp"
        Me.txtAo1TypeDsp.ReadOnly = True
        Me.txtAo1TypeDsp.Size = New System.Drawing.Size(100, 20)
        Me.txtAo1TypeDsp.TabIndex = 262
        Me.txtAo1TypeDsp.TabStop = False
        '
        'txtAo1UnitDsp
        '
        Me.txtAo1UnitDsp.Location = New System.Drawing.Point(58, 52)
        Me.txtAo1UnitDsp.Name = "txtAo1UnitDsp"
        Me.txtAo1UnitDsp.ReadOnly = True
        Me.txtAo1UnitDsp.Size = New System.Drawing.Size(100, 20)
        Me.txtAo1UnitDsp.TabIndex = 261
        Me.txtAo1UnitDsp.TabStop = False
        '
        'txtAo1NameDsp
        '
        Me.txtAo1NameDsp.Location = New System.Drawing.Point(58, 30)
        Me.txtAo1NameDsp.Name = "txtAo1NameDsp"
        Me.txtAo1NameDsp.ReadOnly = True
        Me.txtAo1NameDsp.Size = New System.Drawing.Size(100, 20)
        Me.txtAo1NameDsp.TabIndex = 260
        Me.txtAo1NameDsp.TabStop = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.Gold
        Me.Label12.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label12.ForeColor = System.Drawing.Color.Maroon
        Me.Label12.Location = New System.Drawing.Point(39, 7)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(86, 15)
        Me.Label12.TabIndex = 259
        Me.Label12.Text = "Analog Output 1"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.ForeColor = System.Drawing.Color.Blue
        Me.Label19.Location = New System.Drawing.Point(6, 121)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(36, 13)
        Me.Label19.TabIndex = 257
        Me.Label19.Text = "Min In"
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.ForeColor = System.Drawing.Color.Blue
        Me.Label49.Location = New System.Drawing.Point(6, 165)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(44, 13)
        Me.Label49.TabIndex = 254
        Me.Label49.Text = "Min Out"
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.ForeColor = System.Drawing.Color.Blue
        Me.Label52.Location = New System.Drawing.Point(6, 55)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(26, 13)
        Me.Label52.TabIndex = 253
        Me.Label52.Text = "Unit"
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.ForeColor = System.Drawing.Color.Blue
        Me.Label54.Location = New System.Drawing.Point(6, 99)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(39, 13)
        Me.Label54.TabIndex = 251
        Me.Label54.Text = "Max In"
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.ForeColor = System.Drawing.Color.Blue
        Me.Label50.Location = New System.Drawing.Point(6, 143)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(47, 13)
        Me.Label50.TabIndex = 247
        Me.Label50.Text = "Max Out"
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.ForeColor = System.Drawing.Color.Blue
        Me.Label51.Location = New System.Drawing.Point(6, 77)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(31, 13)
        Me.Label51.TabIndex = 246
        Me.Label51.Text = "Type"
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.ForeColor = System.Drawing.Color.Blue
        Me.Label53.Location = New System.Drawing.Point(6, 33)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(35, 13)
        Me.Label53.TabIndex = 245
        Me.Label53.Text = "Name"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.PeachPuff
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel2.Controls.Add(Me.txtAiRterDsp)
        Me.Panel2.Controls.Add(Me.txtAiMinScalDsp)
        Me.Panel2.Controls.Add(Me.txtAiMaxScalDsp)
        Me.Panel2.Controls.Add(Me.txtAiMinInDsp)
        Me.Panel2.Controls.Add(Me.txtAiMaxInDsp)
        Me.Panel2.Controls.Add(Me.txtAiTypeDsp)
        Me.Panel2.Controls.Add(Me.txtAiUnitDsp)
        Me.Panel2.Controls.Add(Me.txtAiNameDsp)
        Me.Panel2.Controls.Add(Me.Label11)
        Me.Panel2.Controls.Add(Me.Label31)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.Label32)
        Me.Panel2.Controls.Add(Me.Label38)
        Me.Panel2.Controls.Add(Me.Label33)
        Me.Panel2.Controls.Add(Me.Label37)
        Me.Panel2.Controls.Add(Me.Label36)
        Me.Panel2.Location = New System.Drawing.Point(8, 20)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(192, 215)
        Me.Panel2.TabIndex = 222
        '
        'txtAiRterDsp
        '
        Me.txtAiRterDsp.Location = New System.Drawing.Point(80, 184)
        Me.txtAiRterDsp.Name = "txtAiRterDsp"
        Me.txtAiRterDsp.ReadOnly = True
        Me.txtAiRterDsp.Size = New System.Drawing.Size(100, 20)
        Me.txtAiRterDsp.TabIndex = 249
        Me.txtAiRterDsp.TabStop = False
        '
        'txtAiMinScalDsp
        '
        Me.txtAiMinScalDsp.Location = New System.Drawing.Point(80, 162)
        Me.txtAiMinScalDsp.Name = "txtAiMinScalDsp"
        Me.txtAiMinScalDsp.ReadOnly = True
        Me.txtAiMinScalDsp.Size = New System.Drawing.Size(100, 20)
        Me.txtAiMinScalDsp.TabIndex = 248
        Me.txtAiMinScalDsp.TabStop = False
        '
        'txtAiMaxScalDsp
        '
        Me.txtAiMaxScalDsp.Location = New System.Drawing.Point(80, 140)
        Me.txtAiMaxScalDsp.Name = "txtAiMaxScalDsp"
        Me.txtAiMaxScalDsp.ReadOnly = True
        Me.txtAiMaxScalDsp.Size = New System.Drawing.Size(100, 20)
        Me.txtAiMaxScalDsp.TabIndex = 247
        Me.txtAiMaxScalDsp.TabStop = False
        '
        'txtAiMinInDsp
        '
        Me.txtAiMinInDsp.Location = New System.Drawing.Point(80, 118)
        Me.txtAiMinInDsp.Name = "txtAiMinInDsp"
        Me.txtAiMinInDsp.ReadOnly = True
        Me.txtAiMinInDsp.Size = New System.Drawing.Size(100, 20)
        Me.txtAiMinInDsp.TabIndex = 246
        Me.txtAiMinInDsp.TabStop = False
        '
        'txtAiMaxInDsp
        '
        Me.txtAiMaxInDsp.Location = New System.Drawing.Point(80, 96)
        Me.txtAiMaxInDsp.Name = "txtAiMaxInDsp"
        Me.txtAiMaxInDsp.ReadOnly = True
        Me.txtAiMaxInDsp.Size = New System.Drawing.Size(100, 20)
        Me.txtAiMaxInDsp.TabIndex = 245
        Me.txtAiMaxInDsp.TabStop = False
        '
        'txtAiTypeDsp
        '
        Me.txtAiTypeDsp.Location = New System.Drawing.Point(80, 74)
        Me.txtAiTypeDsp.Name = "txtAiTypeDsp"
        Me.txtAiTypeDsp.ReadOnly = True
        Me.txtAiTypeDsp.Size = New System.Drawing.Size(100, 20)
        Me.txtAiTypeDsp.TabIndex = 244
        Me.txtAiTypeDsp.TabStop = False
        '
        'txtAiUnitDsp
        '
        Me.txtAiUnitDsp.Location = New System.Drawing.Point(80, 52)
        Me.txtAiUnitDsp.Name = "txtAiUnitDsp"
        Me.txtAiUnitDsp.ReadOnly = True
        Me.txtAiUnitDsp.Size = New System.Drawing.Size(100, 20)
        Me.txtAiUnitDsp.TabIndex = 243
        Me.txtAiUnitDsp.TabStop = False
        '
        'txtAiNameDsp
        '
        Me.txtAiNameDsp.Location = New System.Drawing.Point(80, 30)
        Me.txtAiNameDsp.Name = "txtAiNameDsp"
        Me.txtAiNameDsp.ReadOnly = True
        Me.txtAiNameDsp.Size = New System.Drawing.Size(100, 20)
        Me.txtAiNameDsp.TabIndex = 242
        Me.txtAiNameDsp.TabStop = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.Gold
        Me.Label11.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label11.ForeColor = System.Drawing.Color.Maroon
        Me.Label11.Location = New System.Drawing.Point(60, 7)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(69, 15)
        Me.Label11.TabIndex = 238
        Me.Label11.Text = "Analog Input"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.ForeColor = System.Drawing.Color.Blue
        Me.Label31.Location = New System.Drawing.Point(3, 33)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(35, 13)
        Me.Label31.TabIndex = 222
        Me.Label31.Text = "Name"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.Blue
        Me.Label3.Location = New System.Drawing.Point(3, 55)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(26, 13)
        Me.Label3.TabIndex = 223
        Me.Label3.Text = "Unit"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.Blue
        Me.Label1.Location = New System.Drawing.Point(3, 77)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(31, 13)
        Me.Label1.TabIndex = 224
        Me.Label1.Text = "Type"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.ForeColor = System.Drawing.Color.Blue
        Me.Label32.Location = New System.Drawing.Point(3, 187)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(46, 13)
        Me.Label32.TabIndex = 229
        Me.Label32.Text = "R Shunt"
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.ForeColor = System.Drawing.Color.Blue
        Me.Label38.Location = New System.Drawing.Point(3, 99)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(54, 13)
        Me.Label38.TabIndex = 225
        Me.Label38.Text = "Max Input"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.ForeColor = System.Drawing.Color.Blue
        Me.Label33.Location = New System.Drawing.Point(3, 165)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(62, 13)
        Me.Label33.TabIndex = 228
        Me.Label33.Text = "Min Scaling"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.ForeColor = System.Drawing.Color.Blue
        Me.Label37.Location = New System.Drawing.Point(3, 121)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(51, 13)
        Me.Label37.TabIndex = 226
        Me.Label37.Text = "Min Input"
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.ForeColor = System.Drawing.Color.Blue
        Me.Label36.Location = New System.Drawing.Point(3, 143)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(65, 13)
        Me.Label36.TabIndex = 227
        Me.Label36.Text = "Max Scaling"
        '
        'tpgDebug
        '
        Me.tpgDebug.Controls.Add(Me.btnClear)
        Me.tpgDebug.Controls.Add(Me.btnSend)
        Me.tpgDebug.Controls.Add(Me.txtSend)
        Me.tpgDebug.Controls.Add(Me.txtRead)
        Me.tpgDebug.Location = New System.Drawing.Point(4, 22)
        Me.tpgDebug.Name = "tpgDebug"
        Me.tpgDebug.Size = New System.Drawing.Size(584, 376)
        Me.tpgDebug.TabIndex = 4
        Me.tpgDebug.Text = "Debug"
        Me.tpgDebug.UseVisualStyleBackColor = True
        '
        'btnClear
        '
        Me.btnClear.Location = New System.Drawing.Point(135, 354)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(75, 23)
        Me.btnClear.TabIndex = 3
        Me.btnClear.Text = "Clear"
        Me.btnClear.UseVisualStyleBackColor = True
        '
        'btnSend
        '
        Me.btnSend.Enabled = False
        Me.btnSend.Location = New System.Drawing.Point(17, 354)
        Me.btnSend.Name = "btnSend"
        Me.btnSend.Size = New System.Drawing.Size(75, 23)
        Me.btnSend.TabIndex = 2
        Me.btnSend.Text = "Send"
        Me.btnSend.UseVisualStyleBackColor = True
        '
        'txtSend
        '
        Me.txtSend.Location = New System.Drawing.Point(17, 327)
        Me.txtSend.Name = "txtSend"
        Me.txtSend.Size = New System.Drawing.Size(548, 20)
        Me.txtSend.TabIndex = 1
        '
        'txtRead
        '
        Me.txtRead.Location = New System.Drawing.Point(17, 13)
        Me.txtRead.Multiline = True
        Me.txtRead.Name = "txtRead"
        Me.txtRead.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtRead.Size = New System.Drawing.Size(548, 308)
        Me.txtRead.TabIndex = 0
        '
        'StatusStrip1
        '
        Me.StatusStrip1.AutoSize = False
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel3, Me.TransferProgress})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 426)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(592, 22)
        Me.StatusStrip1.SizingGrip = False
        Me.StatusStrip1.TabIndex = 68
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel3
        '
        Me.ToolStripStatusLabel3.AutoSize = False
        Me.ToolStripStatusLabel3.Name = "ToolStripStatusLabel3"
        Me.ToolStripStatusLabel3.Size = New System.Drawing.Size(400, 17)
        Me.ToolStripStatusLabel3.Text = "TSSL3"
        Me.ToolStripStatusLabel3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TransferProgress
        '
        Me.TransferProgress.Maximum = 20
        Me.TransferProgress.Name = "TransferProgress"
        Me.TransferProgress.Size = New System.Drawing.Size(100, 16)
        Me.TransferProgress.Visible = False
        '
        'MenuBar
        '
        Me.MenuBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiFile, Me.tsmiModule, Me.tsmiHelp, Me.tsmiCommunication})
        Me.MenuBar.Location = New System.Drawing.Point(0, 0)
        Me.MenuBar.Name = "MenuBar"
        Me.MenuBar.Size = New System.Drawing.Size(592, 24)
        Me.MenuBar.TabIndex = 67
        Me.MenuBar.Text = "MenuStrip1"
        '
        'tsmiFile
        '
        Me.tsmiFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiOpen, Me.toolStripSeparator2, Me.tsmiSave, Me.toolStripSeparator3, Me.tsmiExit})
        Me.tsmiFile.Name = "tsmiFile"
        Me.tsmiFile.Size = New System.Drawing.Size(37, 20)
        Me.tsmiFile.Text = "&File"
        '
        'tsmiOpen
        '
        Me.tsmiOpen.Image = CType(resources.GetObject("tsmiOpen.Image"), System.Drawing.Image)
        Me.tsmiOpen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsmiOpen.Name = "tsmiOpen"
        Me.tsmiOpen.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.tsmiOpen.Size = New System.Drawing.Size(146, 22)
        Me.tsmiOpen.Text = "&Open"
        '
        'toolStripSeparator2
        '
        Me.toolStripSeparator2.Name = "toolStripSeparator2"
        Me.toolStripSeparator2.Size = New System.Drawing.Size(143, 6)
        '
        'tsmiSave
        '
        Me.tsmiSave.Image = CType(resources.GetObject("tsmiSave.Image"), System.Drawing.Image)
        Me.tsmiSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsmiSave.Name = "tsmiSave"
        Me.tsmiSave.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.tsmiSave.Size = New System.Drawing.Size(146, 22)
        Me.tsmiSave.Text = "&Save"
        '
        'toolStripSeparator3
        '
        Me.toolStripSeparator3.Name = "toolStripSeparator3"
        Me.toolStripSeparator3.Size = New System.Drawing.Size(143, 6)
        '
        'tsmiExit
        '
        Me.tsmiExit.Name = "tsmiExit"
        Me.tsmiExit.Size = New System.Drawing.Size(146, 22)
        Me.tsmiExit.Text = "E&xit"
        '
        'tsmiModule
        '
        Me.tsmiModule.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiRead, Me.tsmiWrite, Me.ToolStripSeparator5, Me.tsmiReboot, Me.tsmiCal})
        Me.tsmiModule.Name = "tsmiModule"
        Me.tsmiModule.Size = New System.Drawing.Size(60, 20)
        Me.tsmiModule.Text = "&Module"
        '
        'tsmiRead
        '
        Me.tsmiRead.Enabled = False
        Me.tsmiRead.Image = CType(resources.GetObject("tsmiRead.Image"), System.Drawing.Image)
        Me.tsmiRead.Name = "tsmiRead"
        Me.tsmiRead.Size = New System.Drawing.Size(146, 22)
        Me.tsmiRead.Text = "&Read Module"
        '
        'tsmiWrite
        '
        Me.tsmiWrite.Enabled = False
        Me.tsmiWrite.Image = CType(resources.GetObject("tsmiWrite.Image"), System.Drawing.Image)
        Me.tsmiWrite.Name = "tsmiWrite"
        Me.tsmiWrite.Size = New System.Drawing.Size(146, 22)
        Me.tsmiWrite.Text = "&Write Module"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(143, 6)
        '
        'tsmiReboot
        '
        Me.tsmiReboot.Enabled = False
        Me.tsmiReboot.Image = CType(resources.GetObject("tsmiReboot.Image"), System.Drawing.Image)
        Me.tsmiReboot.Name = "tsmiReboot"
        Me.tsmiReboot.Size = New System.Drawing.Size(146, 22)
        Me.tsmiReboot.Text = "Reboot"
        '
        'tsmiCal
        '
        Me.tsmiCal.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiCalAi, Me.tsmiCalAo1, Me.tsmiCalAo2})
        Me.tsmiCal.Enabled = False
        Me.tsmiCal.Name = "tsmiCal"
        Me.tsmiCal.Size = New System.Drawing.Size(146, 22)
        Me.tsmiCal.Text = "Calibration"
        '
        'tsmiCalAi
        '
        Me.tsmiCalAi.Name = "tsmiCalAi"
        Me.tsmiCalAi.Size = New System.Drawing.Size(159, 22)
        Me.tsmiCalAi.Text = "AnalogInput"
        '
        'tsmiCalAo1
        '
        Me.tsmiCalAo1.Name = "tsmiCalAo1"
        Me.tsmiCalAo1.Size = New System.Drawing.Size(159, 22)
        Me.tsmiCalAo1.Text = "AnalogOutput 1"
        '
        'tsmiCalAo2
        '
        Me.tsmiCalAo2.Name = "tsmiCalAo2"
        Me.tsmiCalAo2.Size = New System.Drawing.Size(159, 22)
        Me.tsmiCalAo2.Text = "AnalogOutput 2"
        '
        'tsmiHelp
        '
        Me.tsmiHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiViewHelp, Me.ToolStripSeparator1, Me.tsmiAbout})
        Me.tsmiHelp.Name = "tsmiHelp"
        Me.tsmiHelp.Size = New System.Drawing.Size(44, 20)
        Me.tsmiHelp.Text = "&Help"
        '
        'tsmiViewHelp
        '
        Me.tsmiViewHelp.Image = CType(resources.GetObject("tsmiViewHelp.Image"), System.Drawing.Image)
        Me.tsmiViewHelp.Name = "tsmiViewHelp"
        Me.tsmiViewHelp.Size = New System.Drawing.Size(136, 22)
        Me.tsmiViewHelp.Text = "&View Help"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(133, 6)
        '
        'tsmiAbout
        '
        Me.tsmiAbout.Name = "tsmiAbout"
        Me.tsmiAbout.Size = New System.Drawing.Size(136, 22)
        Me.tsmiAbout.Text = "About SC22"
        '
        'tsmiCommunication
        '
        Me.tsmiCommunication.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiSetup})
        Me.tsmiCommunication.Name = "tsmiCommunication"
        Me.tsmiCommunication.Size = New System.Drawing.Size(106, 20)
        Me.tsmiCommunication.Text = "&Communication"
        Me.tsmiCommunication.Visible = False
        '
        'tsmiSetup
        '
        Me.tsmiSetup.Name = "tsmiSetup"
        Me.tsmiSetup.Size = New System.Drawing.Size(104, 22)
        Me.tsmiSetup.Text = "S&etup"
        '
        'pnlHide
        '
        Me.pnlHide.Location = New System.Drawing.Point(112, 49)
        Me.pnlHide.Name = "pnlHide"
        Me.pnlHide.Size = New System.Drawing.Size(96, 20)
        Me.pnlHide.TabIndex = 73
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(592, 448)
        Me.Controls.Add(Me.PnlBase)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmMain"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SC22"
        Me.PnlBase.ResumeLayout(False)
        Me.PnlBase.PerformLayout()
        Me.tspTool.ResumeLayout(False)
        Me.tspTool.PerformLayout()
        Me.tabMain.ResumeLayout(False)
        Me.tpgSetConfig.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.nudAo2MinIn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudAo2MaxIn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudAo1MinIn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudAo1MaxIn, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gpbAo.ResumeLayout(False)
        Me.tabSetAo.ResumeLayout(False)
        Me.tpgAi.ResumeLayout(False)
        Me.tpgAi.PerformLayout()
        CType(Me.nudAiPoint, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpgAo1.ResumeLayout(False)
        Me.tpgAo1.PerformLayout()
        CType(Me.nudAo1Burn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudAo1Point, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpgAo2.ResumeLayout(False)
        Me.tpgAo2.PerformLayout()
        CType(Me.nudAo2Burn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudAo2Point, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gpbSetPort.ResumeLayout(False)
        Me.gpbSetPort.PerformLayout()
        Me.tpgInner.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.tpgDebug.ResumeLayout(False)
        Me.tpgDebug.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.MenuBar.ResumeLayout(False)
        Me.MenuBar.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
