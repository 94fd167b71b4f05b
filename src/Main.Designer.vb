Partial Class Main
    Inherits System.Windows.Forms.Form

    'HINWEIS: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Main))
        Me.MSMenu = New System.Windows.Forms.MenuStrip
        Me.MSARVIGOSetup = New System.Windows.Forms.ToolStripMenuItem
        Me.MSNetworkSetup = New System.Windows.Forms.ToolStripMenuItem
        Me.MSAbout = New System.Windows.Forms.ToolStripMenuItem
        Me.gbARVIGOSetup = New System.Windows.Forms.GroupBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.lbdB = New System.Windows.Forms.Label
        Me.tbCalcResult = New System.Windows.Forms.TextBox
        Me.btnConvert = New System.Windows.Forms.Button
        Me.lbCalc = New System.Windows.Forms.Label
        Me.mtbCalc = New System.Windows.Forms.MaskedTextBox
        Me.lbHeartbeatID = New System.Windows.Forms.Label
        Me.lbHeartbeat = New System.Windows.Forms.Label
        Me.cbHeartbeat = New System.Windows.Forms.CheckBox
        Me.mtbHeartbeat = New System.Windows.Forms.MaskedTextBox
        Me.lbPreset = New System.Windows.Forms.Label
        Me.lbDirection = New System.Windows.Forms.Label
        Me.cbPreset4 = New System.Windows.Forms.ComboBox
        Me.cbPreset3 = New System.Windows.Forms.ComboBox
        Me.cbPreset2 = New System.Windows.Forms.ComboBox
        Me.cbPreset1 = New System.Windows.Forms.ComboBox
        Me.cbDirection4 = New System.Windows.Forms.ComboBox
        Me.cbDirection3 = New System.Windows.Forms.ComboBox
        Me.cbDirection2 = New System.Windows.Forms.ComboBox
        Me.lbBtnPreset2 = New System.Windows.Forms.Label
        Me.lbBtnPreset1 = New System.Windows.Forms.Label
        Me.cbx4 = New System.Windows.Forms.CheckBox
        Me.cbx3 = New System.Windows.Forms.CheckBox
        Me.cbx2 = New System.Windows.Forms.CheckBox
        Me.cbx1 = New System.Windows.Forms.CheckBox
        Me.mtbLED4ID = New System.Windows.Forms.MaskedTextBox
        Me.mtbLED3ID = New System.Windows.Forms.MaskedTextBox
        Me.mtbLED2ID = New System.Windows.Forms.MaskedTextBox
        Me.mtbLED1ID = New System.Windows.Forms.MaskedTextBox
        Me.mtbBtn4ID = New System.Windows.Forms.MaskedTextBox
        Me.mtbBtn3ID = New System.Windows.Forms.MaskedTextBox
        Me.mtbBtn2ID = New System.Windows.Forms.MaskedTextBox
        Me.mtbBtn1ID = New System.Windows.Forms.MaskedTextBox
        Me.lbCtrId = New System.Windows.Forms.Label
        Me.mtbF8CID = New System.Windows.Forms.MaskedTextBox
        Me.mtbF7CID = New System.Windows.Forms.MaskedTextBox
        Me.mtbF6CID = New System.Windows.Forms.MaskedTextBox
        Me.mtbF5CID = New System.Windows.Forms.MaskedTextBox
        Me.mtbF4CID = New System.Windows.Forms.MaskedTextBox
        Me.mtbF3CID = New System.Windows.Forms.MaskedTextBox
        Me.mtbF2CID = New System.Windows.Forms.MaskedTextBox
        Me.mtbF1CID = New System.Windows.Forms.MaskedTextBox
        Me.mtbF8max = New System.Windows.Forms.MaskedTextBox
        Me.mtbF7max = New System.Windows.Forms.MaskedTextBox
        Me.mtbF6max = New System.Windows.Forms.MaskedTextBox
        Me.mtbF5max = New System.Windows.Forms.MaskedTextBox
        Me.mtbF4max = New System.Windows.Forms.MaskedTextBox
        Me.mtbF3max = New System.Windows.Forms.MaskedTextBox
        Me.mtbF2max = New System.Windows.Forms.MaskedTextBox
        Me.mtbF1max = New System.Windows.Forms.MaskedTextBox
        Me.btnSendSettings = New System.Windows.Forms.Button
        Me.btnGetSettings = New System.Windows.Forms.Button
        Me.mtbIPArvigo = New System.Windows.Forms.MaskedTextBox
        Me.lbIPArvigo = New System.Windows.Forms.Label
        Me.lbDSP = New System.Windows.Forms.Label
        Me.cbBelvirixDSP = New System.Windows.Forms.ComboBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.lbLEDID = New System.Windows.Forms.Label
        Me.lbButtonID = New System.Windows.Forms.Label
        Me.lbFaderNr8 = New System.Windows.Forms.Label
        Me.cbDirection1 = New System.Windows.Forms.ComboBox
        Me.lbFaderNr7 = New System.Windows.Forms.Label
        Me.lbFaderNr6 = New System.Windows.Forms.Label
        Me.lbFaderNr5 = New System.Windows.Forms.Label
        Me.lbFaderNr4 = New System.Windows.Forms.Label
        Me.lbFaderNr3 = New System.Windows.Forms.Label
        Me.lbFaderNr2 = New System.Windows.Forms.Label
        Me.lbMaxLvl = New System.Windows.Forms.Label
        Me.lbFaderNr1 = New System.Windows.Forms.Label
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer
        Me.LineShape4 = New Microsoft.VisualBasic.PowerPacks.LineShape
        Me.LineShape3 = New Microsoft.VisualBasic.PowerPacks.LineShape
        Me.LineShape2 = New Microsoft.VisualBasic.PowerPacks.LineShape
        Me.LineShape1 = New Microsoft.VisualBasic.PowerPacks.LineShape
        Me.gbFindArvigo = New System.Windows.Forms.GroupBox
        Me.btnIdentify = New System.Windows.Forms.Button
        Me.btnConnect = New System.Windows.Forms.Button
        Me.btnDisconnect = New System.Windows.Forms.Button
        Me.btnSearchArvigo = New System.Windows.Forms.Button
        Me.lbARVIGO = New System.Windows.Forms.ListBox
        Me.gbNetworkSetup = New System.Windows.Forms.GroupBox
        Me.tbPortDSPSet = New System.Windows.Forms.TextBox
        Me.cbPortNew = New System.Windows.Forms.ComboBox
        Me.Button6 = New System.Windows.Forms.Button
        Me.lbDSPPortNew = New System.Windows.Forms.Label
        Me.lbDSPortNr = New System.Windows.Forms.Label
        Me.Button5 = New System.Windows.Forms.Button
        Me.tbOut = New System.Windows.Forms.TextBox
        Me.tbCommandTest = New System.Windows.Forms.TextBox
        Me.Button4 = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.tbIPDSPSet = New System.Windows.Forms.TextBox
        Me.lbDSPIPaddress = New System.Windows.Forms.Label
        Me.btnGetDSPIP = New System.Windows.Forms.Button
        Me.gbArvigoSetIP = New System.Windows.Forms.GroupBox
        Me.btnSetIPArvigo = New System.Windows.Forms.Button
        Me.mtbIPArvigoNew = New System.Windows.Forms.MaskedTextBox
        Me.lbIPArvigoNew = New System.Windows.Forms.Label
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox
        Me.gbSetIP = New System.Windows.Forms.GroupBox
        Me.gbDSPIP = New System.Windows.Forms.GroupBox
        Me.mtbIPDSPNew = New System.Windows.Forms.MaskedTextBox
        Me.lbIPDSPNew = New System.Windows.Forms.Label
        Me.btnSetIPDSPnew = New System.Windows.Forms.Button
        Me.gbSetxPicoIP = New System.Windows.Forms.GroupBox
        Me.btnSetxPicoIP = New System.Windows.Forms.Button
        Me.mtbIPxPicoNew = New System.Windows.Forms.MaskedTextBox
        Me.lbIPxPicoNew = New System.Windows.Forms.Label
        Me.FontDialog1 = New System.Windows.Forms.FontDialog
        Me.BWClient = New System.ComponentModel.BackgroundWorker
        Me.BWConnect = New System.ComponentModel.BackgroundWorker
        Me.BWClientSend = New System.ComponentModel.BackgroundWorker
        Me.SSBottom = New System.Windows.Forms.StatusStrip
        Me.pbProgressBar = New System.Windows.Forms.ToolStripProgressBar
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.BWDisconnect = New System.ComponentModel.BackgroundWorker
        Me.TimerDisconnect = New System.Windows.Forms.Timer(Me.components)
        Me.TimerConnect = New System.Windows.Forms.Timer(Me.components)
        Me.gbNetworkAdapter = New System.Windows.Forms.GroupBox
        Me.btnRefreshNetwork = New System.Windows.Forms.Button
        Me.lbNetworkAdapter = New System.Windows.Forms.ListBox
        Me.BWGetIPDSP = New System.ComponentModel.BackgroundWorker
        Me.Timer3 = New System.Windows.Forms.Timer(Me.components)
        Me.pbLogo1 = New System.Windows.Forms.PictureBox
        Me.gbFWVersion = New System.Windows.Forms.GroupBox
        Me.tbFWVersion = New System.Windows.Forms.TextBox
        Me.btnGetFWVersion = New System.Windows.Forms.Button
        Me.lbFWVersion = New System.Windows.Forms.Label
        Me.lbDisconnectInfo2 = New System.Windows.Forms.Label
        Me.lbDisconnectInfo1 = New System.Windows.Forms.Label
        Me.BWSetDSPIP = New System.ComponentModel.BackgroundWorker
        Me.BWIdentify = New System.ComponentModel.BackgroundWorker
        Me.TimerIdentify = New System.Windows.Forms.Timer(Me.components)
        Me.MSMenu.SuspendLayout()
        Me.gbARVIGOSetup.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbFindArvigo.SuspendLayout()
        Me.gbNetworkSetup.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.gbArvigoSetIP.SuspendLayout()
        Me.gbSetIP.SuspendLayout()
        Me.gbDSPIP.SuspendLayout()
        Me.gbSetxPicoIP.SuspendLayout()
        Me.SSBottom.SuspendLayout()
        Me.gbNetworkAdapter.SuspendLayout()
        CType(Me.pbLogo1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbFWVersion.SuspendLayout()
        Me.SuspendLayout()
        '
        'MSMenu
        '
        Me.MSMenu.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.MSMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MSARVIGOSetup, Me.MSNetworkSetup, Me.MSAbout})
        Me.MSMenu.Location = New System.Drawing.Point(0, 0)
        Me.MSMenu.Name = "MSMenu"
        Me.MSMenu.Size = New System.Drawing.Size(1152, 24)
        Me.MSMenu.TabIndex = 0
        Me.MSMenu.Text = "MenuStrip1"
        '
        'MSARVIGOSetup
        '
        Me.MSARVIGOSetup.ForeColor = System.Drawing.Color.Gainsboro
        Me.MSARVIGOSetup.Name = "MSARVIGOSetup"
        Me.MSARVIGOSetup.Size = New System.Drawing.Size(93, 20)
        Me.MSARVIGOSetup.Text = "ARVIGO setup"
        '
        'MSNetworkSetup
        '
        Me.MSNetworkSetup.ForeColor = System.Drawing.Color.Gainsboro
        Me.MSNetworkSetup.Name = "MSNetworkSetup"
        Me.MSNetworkSetup.Size = New System.Drawing.Size(96, 20)
        Me.MSNetworkSetup.Text = "Network setup"
        '
        'MSAbout
        '
        Me.MSAbout.ForeColor = System.Drawing.Color.Gainsboro
        Me.MSAbout.Name = "MSAbout"
        Me.MSAbout.Size = New System.Drawing.Size(52, 20)
        Me.MSAbout.Text = "About"
        '
        'gbARVIGOSetup
        '
        Me.gbARVIGOSetup.BackColor = System.Drawing.Color.White
        Me.gbARVIGOSetup.Controls.Add(Me.Label2)
        Me.gbARVIGOSetup.Controls.Add(Me.lbdB)
        Me.gbARVIGOSetup.Controls.Add(Me.tbCalcResult)
        Me.gbARVIGOSetup.Controls.Add(Me.btnConvert)
        Me.gbARVIGOSetup.Controls.Add(Me.lbCalc)
        Me.gbARVIGOSetup.Controls.Add(Me.mtbCalc)
        Me.gbARVIGOSetup.Controls.Add(Me.lbHeartbeatID)
        Me.gbARVIGOSetup.Controls.Add(Me.lbHeartbeat)
        Me.gbARVIGOSetup.Controls.Add(Me.cbHeartbeat)
        Me.gbARVIGOSetup.Controls.Add(Me.mtbHeartbeat)
        Me.gbARVIGOSetup.Controls.Add(Me.lbPreset)
        Me.gbARVIGOSetup.Controls.Add(Me.lbDirection)
        Me.gbARVIGOSetup.Controls.Add(Me.cbPreset4)
        Me.gbARVIGOSetup.Controls.Add(Me.cbPreset3)
        Me.gbARVIGOSetup.Controls.Add(Me.cbPreset2)
        Me.gbARVIGOSetup.Controls.Add(Me.cbPreset1)
        Me.gbARVIGOSetup.Controls.Add(Me.cbDirection4)
        Me.gbARVIGOSetup.Controls.Add(Me.cbDirection3)
        Me.gbARVIGOSetup.Controls.Add(Me.cbDirection2)
        Me.gbARVIGOSetup.Controls.Add(Me.lbBtnPreset2)
        Me.gbARVIGOSetup.Controls.Add(Me.lbBtnPreset1)
        Me.gbARVIGOSetup.Controls.Add(Me.cbx4)
        Me.gbARVIGOSetup.Controls.Add(Me.cbx3)
        Me.gbARVIGOSetup.Controls.Add(Me.cbx2)
        Me.gbARVIGOSetup.Controls.Add(Me.cbx1)
        Me.gbARVIGOSetup.Controls.Add(Me.mtbLED4ID)
        Me.gbARVIGOSetup.Controls.Add(Me.mtbLED3ID)
        Me.gbARVIGOSetup.Controls.Add(Me.mtbLED2ID)
        Me.gbARVIGOSetup.Controls.Add(Me.mtbLED1ID)
        Me.gbARVIGOSetup.Controls.Add(Me.mtbBtn4ID)
        Me.gbARVIGOSetup.Controls.Add(Me.mtbBtn3ID)
        Me.gbARVIGOSetup.Controls.Add(Me.mtbBtn2ID)
        Me.gbARVIGOSetup.Controls.Add(Me.mtbBtn1ID)
        Me.gbARVIGOSetup.Controls.Add(Me.lbCtrId)
        Me.gbARVIGOSetup.Controls.Add(Me.mtbF8CID)
        Me.gbARVIGOSetup.Controls.Add(Me.mtbF7CID)
        Me.gbARVIGOSetup.Controls.Add(Me.mtbF6CID)
        Me.gbARVIGOSetup.Controls.Add(Me.mtbF5CID)
        Me.gbARVIGOSetup.Controls.Add(Me.mtbF4CID)
        Me.gbARVIGOSetup.Controls.Add(Me.mtbF3CID)
        Me.gbARVIGOSetup.Controls.Add(Me.mtbF2CID)
        Me.gbARVIGOSetup.Controls.Add(Me.mtbF1CID)
        Me.gbARVIGOSetup.Controls.Add(Me.mtbF8max)
        Me.gbARVIGOSetup.Controls.Add(Me.mtbF7max)
        Me.gbARVIGOSetup.Controls.Add(Me.mtbF6max)
        Me.gbARVIGOSetup.Controls.Add(Me.mtbF5max)
        Me.gbARVIGOSetup.Controls.Add(Me.mtbF4max)
        Me.gbARVIGOSetup.Controls.Add(Me.mtbF3max)
        Me.gbARVIGOSetup.Controls.Add(Me.mtbF2max)
        Me.gbARVIGOSetup.Controls.Add(Me.mtbF1max)
        Me.gbARVIGOSetup.Controls.Add(Me.btnSendSettings)
        Me.gbARVIGOSetup.Controls.Add(Me.btnGetSettings)
        Me.gbARVIGOSetup.Controls.Add(Me.mtbIPArvigo)
        Me.gbARVIGOSetup.Controls.Add(Me.lbIPArvigo)
        Me.gbARVIGOSetup.Controls.Add(Me.lbDSP)
        Me.gbARVIGOSetup.Controls.Add(Me.cbBelvirixDSP)
        Me.gbARVIGOSetup.Controls.Add(Me.Button1)
        Me.gbARVIGOSetup.Controls.Add(Me.PictureBox1)
        Me.gbARVIGOSetup.Controls.Add(Me.lbLEDID)
        Me.gbARVIGOSetup.Controls.Add(Me.lbButtonID)
        Me.gbARVIGOSetup.Controls.Add(Me.lbFaderNr8)
        Me.gbARVIGOSetup.Controls.Add(Me.cbDirection1)
        Me.gbARVIGOSetup.Controls.Add(Me.lbFaderNr7)
        Me.gbARVIGOSetup.Controls.Add(Me.lbFaderNr6)
        Me.gbARVIGOSetup.Controls.Add(Me.lbFaderNr5)
        Me.gbARVIGOSetup.Controls.Add(Me.lbFaderNr4)
        Me.gbARVIGOSetup.Controls.Add(Me.lbFaderNr3)
        Me.gbARVIGOSetup.Controls.Add(Me.lbFaderNr2)
        Me.gbARVIGOSetup.Controls.Add(Me.lbMaxLvl)
        Me.gbARVIGOSetup.Controls.Add(Me.lbFaderNr1)
        Me.gbARVIGOSetup.Controls.Add(Me.ShapeContainer1)
        Me.gbARVIGOSetup.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbARVIGOSetup.Location = New System.Drawing.Point(6, 156)
        Me.gbARVIGOSetup.Name = "gbARVIGOSetup"
        Me.gbARVIGOSetup.Size = New System.Drawing.Size(1130, 630)
        Me.gbARVIGOSetup.TabIndex = 1
        Me.gbARVIGOSetup.TabStop = False
        Me.gbARVIGOSetup.Text = "ARVIGO Setup"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(943, 541)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(87, 13)
        Me.Label2.TabIndex = 99
        Me.Label2.Text = "(-72dB to +12dB)"
        '
        'lbdB
        '
        Me.lbdB.AutoSize = True
        Me.lbdB.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbdB.Location = New System.Drawing.Point(847, 567)
        Me.lbdB.Name = "lbdB"
        Me.lbdB.Size = New System.Drawing.Size(22, 13)
        Me.lbdB.TabIndex = 97
        Me.lbdB.Text = "dB"
        '
        'tbCalcResult
        '
        Me.tbCalcResult.Enabled = False
        Me.tbCalcResult.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbCalcResult.Location = New System.Drawing.Point(978, 564)
        Me.tbCalcResult.Name = "tbCalcResult"
        Me.tbCalcResult.Size = New System.Drawing.Size(83, 20)
        Me.tbCalcResult.TabIndex = 96
        '
        'btnConvert
        '
        Me.btnConvert.Enabled = False
        Me.btnConvert.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnConvert.Location = New System.Drawing.Point(882, 562)
        Me.btnConvert.Name = "btnConvert"
        Me.btnConvert.Size = New System.Drawing.Size(90, 23)
        Me.btnConvert.TabIndex = 95
        Me.btnConvert.Text = "Convert"
        Me.btnConvert.UseVisualStyleBackColor = True
        '
        'lbCalc
        '
        Me.lbCalc.AutoSize = True
        Me.lbCalc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbCalc.Location = New System.Drawing.Point(808, 541)
        Me.lbCalc.Name = "lbCalc"
        Me.lbCalc.Size = New System.Drawing.Size(132, 13)
        Me.lbCalc.TabIndex = 94
        Me.lbCalc.Text = "dB to Level calculator"
        '
        'mtbCalc
        '
        Me.mtbCalc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mtbCalc.Location = New System.Drawing.Point(811, 564)
        Me.mtbCalc.Mask = "#00"
        Me.mtbCalc.Name = "mtbCalc"
        Me.mtbCalc.Size = New System.Drawing.Size(30, 20)
        Me.mtbCalc.TabIndex = 93
        '
        'lbHeartbeatID
        '
        Me.lbHeartbeatID.AutoSize = True
        Me.lbHeartbeatID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbHeartbeatID.Location = New System.Drawing.Point(439, 51)
        Me.lbHeartbeatID.Name = "lbHeartbeatID"
        Me.lbHeartbeatID.Size = New System.Drawing.Size(80, 13)
        Me.lbHeartbeatID.TabIndex = 92
        Me.lbHeartbeatID.Text = "Heartbeat ID"
        '
        'lbHeartbeat
        '
        Me.lbHeartbeat.AutoSize = True
        Me.lbHeartbeat.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbHeartbeat.Location = New System.Drawing.Point(359, 51)
        Me.lbHeartbeat.Name = "lbHeartbeat"
        Me.lbHeartbeat.Size = New System.Drawing.Size(63, 13)
        Me.lbHeartbeat.TabIndex = 91
        Me.lbHeartbeat.Text = "Heartbeat"
        '
        'cbHeartbeat
        '
        Me.cbHeartbeat.AutoSize = True
        Me.cbHeartbeat.Location = New System.Drawing.Point(376, 70)
        Me.cbHeartbeat.Name = "cbHeartbeat"
        Me.cbHeartbeat.Size = New System.Drawing.Size(15, 14)
        Me.cbHeartbeat.TabIndex = 90
        Me.cbHeartbeat.UseVisualStyleBackColor = True
        '
        'mtbHeartbeat
        '
        Me.mtbHeartbeat.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mtbHeartbeat.Location = New System.Drawing.Point(442, 67)
        Me.mtbHeartbeat.Mask = "0000"
        Me.mtbHeartbeat.Name = "mtbHeartbeat"
        Me.mtbHeartbeat.Size = New System.Drawing.Size(62, 20)
        Me.mtbHeartbeat.TabIndex = 89
        '
        'lbPreset
        '
        Me.lbPreset.AutoSize = True
        Me.lbPreset.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbPreset.Location = New System.Drawing.Point(870, 87)
        Me.lbPreset.Name = "lbPreset"
        Me.lbPreset.Size = New System.Drawing.Size(53, 13)
        Me.lbPreset.TabIndex = 88
        Me.lbPreset.Text = "Preset /"
        '
        'lbDirection
        '
        Me.lbDirection.AutoSize = True
        Me.lbDirection.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbDirection.Location = New System.Drawing.Point(1051, 100)
        Me.lbDirection.Name = "lbDirection"
        Me.lbDirection.Size = New System.Drawing.Size(58, 13)
        Me.lbDirection.TabIndex = 87
        Me.lbDirection.Text = "Direction"
        '
        'cbPreset4
        '
        Me.cbPreset4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbPreset4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbPreset4.FormattingEnabled = True
        Me.cbPreset4.Items.AddRange(New Object() {"Preset 4"})
        Me.cbPreset4.Location = New System.Drawing.Point(873, 377)
        Me.cbPreset4.Name = "cbPreset4"
        Me.cbPreset4.Size = New System.Drawing.Size(65, 21)
        Me.cbPreset4.TabIndex = 86
        Me.cbPreset4.Visible = False
        '
        'cbPreset3
        '
        Me.cbPreset3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbPreset3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbPreset3.FormattingEnabled = True
        Me.cbPreset3.Items.AddRange(New Object() {"Preset 3"})
        Me.cbPreset3.Location = New System.Drawing.Point(873, 297)
        Me.cbPreset3.Name = "cbPreset3"
        Me.cbPreset3.Size = New System.Drawing.Size(65, 21)
        Me.cbPreset3.TabIndex = 85
        Me.cbPreset3.Visible = False
        '
        'cbPreset2
        '
        Me.cbPreset2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbPreset2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbPreset2.FormattingEnabled = True
        Me.cbPreset2.Items.AddRange(New Object() {"Preset 2"})
        Me.cbPreset2.Location = New System.Drawing.Point(873, 217)
        Me.cbPreset2.Name = "cbPreset2"
        Me.cbPreset2.Size = New System.Drawing.Size(65, 21)
        Me.cbPreset2.TabIndex = 84
        Me.cbPreset2.Visible = False
        '
        'cbPreset1
        '
        Me.cbPreset1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbPreset1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbPreset1.FormattingEnabled = True
        Me.cbPreset1.Items.AddRange(New Object() {"Preset 1"})
        Me.cbPreset1.Location = New System.Drawing.Point(873, 137)
        Me.cbPreset1.Name = "cbPreset1"
        Me.cbPreset1.Size = New System.Drawing.Size(65, 21)
        Me.cbPreset1.TabIndex = 83
        Me.cbPreset1.Visible = False
        '
        'cbDirection4
        '
        Me.cbDirection4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbDirection4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbDirection4.FormattingEnabled = True
        Me.cbDirection4.Items.AddRange(New Object() {"normal", "invert"})
        Me.cbDirection4.Location = New System.Drawing.Point(1054, 377)
        Me.cbDirection4.Name = "cbDirection4"
        Me.cbDirection4.Size = New System.Drawing.Size(65, 21)
        Me.cbDirection4.TabIndex = 82
        '
        'cbDirection3
        '
        Me.cbDirection3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbDirection3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbDirection3.FormattingEnabled = True
        Me.cbDirection3.Items.AddRange(New Object() {"normal", "invert"})
        Me.cbDirection3.Location = New System.Drawing.Point(1054, 297)
        Me.cbDirection3.Name = "cbDirection3"
        Me.cbDirection3.Size = New System.Drawing.Size(65, 21)
        Me.cbDirection3.TabIndex = 81
        '
        'cbDirection2
        '
        Me.cbDirection2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbDirection2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbDirection2.FormattingEnabled = True
        Me.cbDirection2.Items.AddRange(New Object() {"normal", "invert"})
        Me.cbDirection2.Location = New System.Drawing.Point(1054, 217)
        Me.cbDirection2.Name = "cbDirection2"
        Me.cbDirection2.Size = New System.Drawing.Size(65, 21)
        Me.cbDirection2.TabIndex = 80
        '
        'lbBtnPreset2
        '
        Me.lbBtnPreset2.AutoSize = True
        Me.lbBtnPreset2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbBtnPreset2.Location = New System.Drawing.Point(808, 113)
        Me.lbBtnPreset2.Name = "lbBtnPreset2"
        Me.lbBtnPreset2.Size = New System.Drawing.Size(60, 13)
        Me.lbBtnPreset2.TabIndex = 79
        Me.lbBtnPreset2.Text = "as Preset"
        '
        'lbBtnPreset1
        '
        Me.lbBtnPreset1.AutoSize = True
        Me.lbBtnPreset1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbBtnPreset1.Location = New System.Drawing.Point(808, 100)
        Me.lbBtnPreset1.Name = "lbBtnPreset1"
        Me.lbBtnPreset1.Size = New System.Drawing.Size(44, 13)
        Me.lbBtnPreset1.TabIndex = 78
        Me.lbBtnPreset1.Text = "Button"
        '
        'cbx4
        '
        Me.cbx4.AutoSize = True
        Me.cbx4.Location = New System.Drawing.Point(826, 380)
        Me.cbx4.Name = "cbx4"
        Me.cbx4.Size = New System.Drawing.Size(15, 14)
        Me.cbx4.TabIndex = 77
        Me.cbx4.UseVisualStyleBackColor = True
        '
        'cbx3
        '
        Me.cbx3.AutoSize = True
        Me.cbx3.Location = New System.Drawing.Point(826, 300)
        Me.cbx3.Name = "cbx3"
        Me.cbx3.Size = New System.Drawing.Size(15, 14)
        Me.cbx3.TabIndex = 76
        Me.cbx3.UseVisualStyleBackColor = True
        '
        'cbx2
        '
        Me.cbx2.AutoSize = True
        Me.cbx2.Location = New System.Drawing.Point(826, 220)
        Me.cbx2.Name = "cbx2"
        Me.cbx2.Size = New System.Drawing.Size(15, 14)
        Me.cbx2.TabIndex = 75
        Me.cbx2.UseVisualStyleBackColor = True
        '
        'cbx1
        '
        Me.cbx1.AutoSize = True
        Me.cbx1.Location = New System.Drawing.Point(826, 140)
        Me.cbx1.Name = "cbx1"
        Me.cbx1.Size = New System.Drawing.Size(15, 14)
        Me.cbx1.TabIndex = 74
        Me.cbx1.UseVisualStyleBackColor = True
        '
        'mtbLED4ID
        '
        Me.mtbLED4ID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mtbLED4ID.Location = New System.Drawing.Point(963, 377)
        Me.mtbLED4ID.Mask = "0000"
        Me.mtbLED4ID.Name = "mtbLED4ID"
        Me.mtbLED4ID.Size = New System.Drawing.Size(62, 20)
        Me.mtbLED4ID.TabIndex = 73
        '
        'mtbLED3ID
        '
        Me.mtbLED3ID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mtbLED3ID.Location = New System.Drawing.Point(963, 297)
        Me.mtbLED3ID.Mask = "0000"
        Me.mtbLED3ID.Name = "mtbLED3ID"
        Me.mtbLED3ID.Size = New System.Drawing.Size(62, 20)
        Me.mtbLED3ID.TabIndex = 72
        '
        'mtbLED2ID
        '
        Me.mtbLED2ID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mtbLED2ID.Location = New System.Drawing.Point(963, 217)
        Me.mtbLED2ID.Mask = "0000"
        Me.mtbLED2ID.Name = "mtbLED2ID"
        Me.mtbLED2ID.Size = New System.Drawing.Size(62, 20)
        Me.mtbLED2ID.TabIndex = 71
        '
        'mtbLED1ID
        '
        Me.mtbLED1ID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mtbLED1ID.Location = New System.Drawing.Point(963, 137)
        Me.mtbLED1ID.Mask = "0000"
        Me.mtbLED1ID.Name = "mtbLED1ID"
        Me.mtbLED1ID.Size = New System.Drawing.Size(62, 20)
        Me.mtbLED1ID.TabIndex = 70
        '
        'mtbBtn4ID
        '
        Me.mtbBtn4ID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mtbBtn4ID.Location = New System.Drawing.Point(873, 377)
        Me.mtbBtn4ID.Mask = "0000"
        Me.mtbBtn4ID.Name = "mtbBtn4ID"
        Me.mtbBtn4ID.Size = New System.Drawing.Size(62, 20)
        Me.mtbBtn4ID.TabIndex = 69
        '
        'mtbBtn3ID
        '
        Me.mtbBtn3ID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mtbBtn3ID.Location = New System.Drawing.Point(873, 297)
        Me.mtbBtn3ID.Mask = "0000"
        Me.mtbBtn3ID.Name = "mtbBtn3ID"
        Me.mtbBtn3ID.Size = New System.Drawing.Size(62, 20)
        Me.mtbBtn3ID.TabIndex = 68
        '
        'mtbBtn2ID
        '
        Me.mtbBtn2ID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mtbBtn2ID.Location = New System.Drawing.Point(873, 217)
        Me.mtbBtn2ID.Mask = "0000"
        Me.mtbBtn2ID.Name = "mtbBtn2ID"
        Me.mtbBtn2ID.Size = New System.Drawing.Size(62, 20)
        Me.mtbBtn2ID.TabIndex = 67
        '
        'mtbBtn1ID
        '
        Me.mtbBtn1ID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mtbBtn1ID.Location = New System.Drawing.Point(873, 137)
        Me.mtbBtn1ID.Mask = "0000"
        Me.mtbBtn1ID.Name = "mtbBtn1ID"
        Me.mtbBtn1ID.Size = New System.Drawing.Size(62, 20)
        Me.mtbBtn1ID.TabIndex = 66
        '
        'lbCtrId
        '
        Me.lbCtrId.AutoSize = True
        Me.lbCtrId.Location = New System.Drawing.Point(18, 541)
        Me.lbCtrId.Name = "lbCtrId"
        Me.lbCtrId.Size = New System.Drawing.Size(64, 13)
        Me.lbCtrId.TabIndex = 65
        Me.lbCtrId.Text = "Control-ID"
        '
        'mtbF8CID
        '
        Me.mtbF8CID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mtbF8CID.Location = New System.Drawing.Point(689, 538)
        Me.mtbF8CID.Mask = "0000"
        Me.mtbF8CID.Name = "mtbF8CID"
        Me.mtbF8CID.Size = New System.Drawing.Size(62, 20)
        Me.mtbF8CID.TabIndex = 64
        '
        'mtbF7CID
        '
        Me.mtbF7CID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mtbF7CID.Location = New System.Drawing.Point(603, 538)
        Me.mtbF7CID.Mask = "0000"
        Me.mtbF7CID.Name = "mtbF7CID"
        Me.mtbF7CID.Size = New System.Drawing.Size(62, 20)
        Me.mtbF7CID.TabIndex = 63
        '
        'mtbF6CID
        '
        Me.mtbF6CID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mtbF6CID.Location = New System.Drawing.Point(517, 538)
        Me.mtbF6CID.Mask = "0000"
        Me.mtbF6CID.Name = "mtbF6CID"
        Me.mtbF6CID.Size = New System.Drawing.Size(62, 20)
        Me.mtbF6CID.TabIndex = 62
        '
        'mtbF5CID
        '
        Me.mtbF5CID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mtbF5CID.Location = New System.Drawing.Point(431, 538)
        Me.mtbF5CID.Mask = "0000"
        Me.mtbF5CID.Name = "mtbF5CID"
        Me.mtbF5CID.Size = New System.Drawing.Size(62, 20)
        Me.mtbF5CID.TabIndex = 61
        '
        'mtbF4CID
        '
        Me.mtbF4CID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mtbF4CID.Location = New System.Drawing.Point(345, 538)
        Me.mtbF4CID.Mask = "0000"
        Me.mtbF4CID.Name = "mtbF4CID"
        Me.mtbF4CID.Size = New System.Drawing.Size(62, 20)
        Me.mtbF4CID.TabIndex = 60
        '
        'mtbF3CID
        '
        Me.mtbF3CID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mtbF3CID.Location = New System.Drawing.Point(259, 538)
        Me.mtbF3CID.Mask = "0000"
        Me.mtbF3CID.Name = "mtbF3CID"
        Me.mtbF3CID.Size = New System.Drawing.Size(62, 20)
        Me.mtbF3CID.TabIndex = 59
        '
        'mtbF2CID
        '
        Me.mtbF2CID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mtbF2CID.Location = New System.Drawing.Point(173, 538)
        Me.mtbF2CID.Mask = "0000"
        Me.mtbF2CID.Name = "mtbF2CID"
        Me.mtbF2CID.Size = New System.Drawing.Size(62, 20)
        Me.mtbF2CID.TabIndex = 58
        '
        'mtbF1CID
        '
        Me.mtbF1CID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mtbF1CID.Location = New System.Drawing.Point(92, 538)
        Me.mtbF1CID.Mask = "0000"
        Me.mtbF1CID.Name = "mtbF1CID"
        Me.mtbF1CID.Size = New System.Drawing.Size(62, 20)
        Me.mtbF1CID.TabIndex = 57
        '
        'mtbF8max
        '
        Me.mtbF8max.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mtbF8max.Location = New System.Drawing.Point(689, 564)
        Me.mtbF8max.Mask = "00000"
        Me.mtbF8max.Name = "mtbF8max"
        Me.mtbF8max.Size = New System.Drawing.Size(62, 20)
        Me.mtbF8max.TabIndex = 56
        '
        'mtbF7max
        '
        Me.mtbF7max.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mtbF7max.Location = New System.Drawing.Point(603, 564)
        Me.mtbF7max.Mask = "00000"
        Me.mtbF7max.Name = "mtbF7max"
        Me.mtbF7max.Size = New System.Drawing.Size(62, 20)
        Me.mtbF7max.TabIndex = 55
        '
        'mtbF6max
        '
        Me.mtbF6max.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mtbF6max.Location = New System.Drawing.Point(517, 564)
        Me.mtbF6max.Mask = "00000"
        Me.mtbF6max.Name = "mtbF6max"
        Me.mtbF6max.Size = New System.Drawing.Size(62, 20)
        Me.mtbF6max.TabIndex = 54
        '
        'mtbF5max
        '
        Me.mtbF5max.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mtbF5max.Location = New System.Drawing.Point(431, 564)
        Me.mtbF5max.Mask = "00000"
        Me.mtbF5max.Name = "mtbF5max"
        Me.mtbF5max.Size = New System.Drawing.Size(62, 20)
        Me.mtbF5max.TabIndex = 53
        '
        'mtbF4max
        '
        Me.mtbF4max.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mtbF4max.Location = New System.Drawing.Point(345, 564)
        Me.mtbF4max.Mask = "00000"
        Me.mtbF4max.Name = "mtbF4max"
        Me.mtbF4max.Size = New System.Drawing.Size(62, 20)
        Me.mtbF4max.TabIndex = 52
        '
        'mtbF3max
        '
        Me.mtbF3max.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mtbF3max.Location = New System.Drawing.Point(259, 564)
        Me.mtbF3max.Mask = "00000"
        Me.mtbF3max.Name = "mtbF3max"
        Me.mtbF3max.Size = New System.Drawing.Size(62, 20)
        Me.mtbF3max.TabIndex = 51
        '
        'mtbF2max
        '
        Me.mtbF2max.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mtbF2max.Location = New System.Drawing.Point(173, 564)
        Me.mtbF2max.Mask = "00000"
        Me.mtbF2max.Name = "mtbF2max"
        Me.mtbF2max.Size = New System.Drawing.Size(62, 20)
        Me.mtbF2max.TabIndex = 50
        '
        'mtbF1max
        '
        Me.mtbF1max.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mtbF1max.Location = New System.Drawing.Point(92, 564)
        Me.mtbF1max.Mask = "00000"
        Me.mtbF1max.Name = "mtbF1max"
        Me.mtbF1max.Size = New System.Drawing.Size(62, 20)
        Me.mtbF1max.TabIndex = 49
        '
        'btnSendSettings
        '
        Me.btnSendSettings.Enabled = False
        Me.btnSendSettings.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSendSettings.Location = New System.Drawing.Point(10, 65)
        Me.btnSendSettings.Name = "btnSendSettings"
        Me.btnSendSettings.Size = New System.Drawing.Size(90, 23)
        Me.btnSendSettings.TabIndex = 48
        Me.btnSendSettings.Text = "Send Settings"
        Me.btnSendSettings.UseVisualStyleBackColor = True
        '
        'btnGetSettings
        '
        Me.btnGetSettings.Enabled = False
        Me.btnGetSettings.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGetSettings.Location = New System.Drawing.Point(10, 27)
        Me.btnGetSettings.Name = "btnGetSettings"
        Me.btnGetSettings.Size = New System.Drawing.Size(90, 23)
        Me.btnGetSettings.TabIndex = 47
        Me.btnGetSettings.Text = "Get Settings"
        Me.btnGetSettings.UseVisualStyleBackColor = True
        '
        'mtbIPArvigo
        '
        Me.mtbIPArvigo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mtbIPArvigo.Location = New System.Drawing.Point(1002, 549)
        Me.mtbIPArvigo.Mask = "000.000.000.000"
        Me.mtbIPArvigo.Name = "mtbIPArvigo"
        Me.mtbIPArvigo.Size = New System.Drawing.Size(100, 20)
        Me.mtbIPArvigo.TabIndex = 43
        Me.mtbIPArvigo.Visible = False
        '
        'lbIPArvigo
        '
        Me.lbIPArvigo.AutoSize = True
        Me.lbIPArvigo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbIPArvigo.Location = New System.Drawing.Point(1002, 533)
        Me.lbIPArvigo.Name = "lbIPArvigo"
        Me.lbIPArvigo.Size = New System.Drawing.Size(119, 13)
        Me.lbIPArvigo.TabIndex = 42
        Me.lbIPArvigo.Text = "ARVIGO IP-Address"
        Me.lbIPArvigo.Visible = False
        '
        'lbDSP
        '
        Me.lbDSP.AutoSize = True
        Me.lbDSP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbDSP.Location = New System.Drawing.Point(168, 51)
        Me.lbDSP.Name = "lbDSP"
        Me.lbDSP.Size = New System.Drawing.Size(122, 13)
        Me.lbDSP.TabIndex = 38
        Me.lbDSP.Text = "Belvirix DSP Series"
        '
        'cbBelvirixDSP
        '
        Me.cbBelvirixDSP.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbBelvirixDSP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbBelvirixDSP.FormattingEnabled = True
        Me.cbBelvirixDSP.Items.AddRange(New Object() {"Jupiter", "Prism / Radius / Edge"})
        Me.cbBelvirixDSP.Location = New System.Drawing.Point(168, 67)
        Me.cbBelvirixDSP.Name = "cbBelvirixDSP"
        Me.cbBelvirixDSP.Size = New System.Drawing.Size(138, 21)
        Me.cbBelvirixDSP.TabIndex = 37
        '
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Location = New System.Drawing.Point(818, 480)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 34
        Me.Button1.Text = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(79, 100)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(723, 403)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 32
        Me.PictureBox1.TabStop = False
        '
        'lbLEDID
        '
        Me.lbLEDID.AutoSize = True
        Me.lbLEDID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbLEDID.Location = New System.Drawing.Point(960, 100)
        Me.lbLEDID.Name = "lbLEDID"
        Me.lbLEDID.Size = New System.Drawing.Size(48, 13)
        Me.lbLEDID.TabIndex = 22
        Me.lbLEDID.Text = "LED ID"
        '
        'lbButtonID
        '
        Me.lbButtonID.AutoSize = True
        Me.lbButtonID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbButtonID.Location = New System.Drawing.Point(870, 100)
        Me.lbButtonID.Name = "lbButtonID"
        Me.lbButtonID.Size = New System.Drawing.Size(61, 13)
        Me.lbButtonID.TabIndex = 20
        Me.lbButtonID.Text = "Button ID"
        '
        'lbFaderNr8
        '
        Me.lbFaderNr8.AutoSize = True
        Me.lbFaderNr8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbFaderNr8.Location = New System.Drawing.Point(686, 522)
        Me.lbFaderNr8.Name = "lbFaderNr8"
        Me.lbFaderNr8.Size = New System.Drawing.Size(50, 13)
        Me.lbFaderNr8.TabIndex = 16
        Me.lbFaderNr8.Text = "Fader 8"
        '
        'cbDirection1
        '
        Me.cbDirection1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbDirection1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbDirection1.FormattingEnabled = True
        Me.cbDirection1.Items.AddRange(New Object() {"normal", "invert"})
        Me.cbDirection1.Location = New System.Drawing.Point(1054, 137)
        Me.cbDirection1.Name = "cbDirection1"
        Me.cbDirection1.Size = New System.Drawing.Size(65, 21)
        Me.cbDirection1.TabIndex = 15
        '
        'lbFaderNr7
        '
        Me.lbFaderNr7.AutoSize = True
        Me.lbFaderNr7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbFaderNr7.Location = New System.Drawing.Point(600, 522)
        Me.lbFaderNr7.Name = "lbFaderNr7"
        Me.lbFaderNr7.Size = New System.Drawing.Size(50, 13)
        Me.lbFaderNr7.TabIndex = 14
        Me.lbFaderNr7.Text = "Fader 7"
        '
        'lbFaderNr6
        '
        Me.lbFaderNr6.AutoSize = True
        Me.lbFaderNr6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbFaderNr6.Location = New System.Drawing.Point(514, 522)
        Me.lbFaderNr6.Name = "lbFaderNr6"
        Me.lbFaderNr6.Size = New System.Drawing.Size(50, 13)
        Me.lbFaderNr6.TabIndex = 12
        Me.lbFaderNr6.Text = "Fader 6"
        '
        'lbFaderNr5
        '
        Me.lbFaderNr5.AutoSize = True
        Me.lbFaderNr5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbFaderNr5.Location = New System.Drawing.Point(428, 522)
        Me.lbFaderNr5.Name = "lbFaderNr5"
        Me.lbFaderNr5.Size = New System.Drawing.Size(50, 13)
        Me.lbFaderNr5.TabIndex = 10
        Me.lbFaderNr5.Text = "Fader 5"
        '
        'lbFaderNr4
        '
        Me.lbFaderNr4.AutoSize = True
        Me.lbFaderNr4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbFaderNr4.Location = New System.Drawing.Point(342, 522)
        Me.lbFaderNr4.Name = "lbFaderNr4"
        Me.lbFaderNr4.Size = New System.Drawing.Size(50, 13)
        Me.lbFaderNr4.TabIndex = 8
        Me.lbFaderNr4.Text = "Fader 4"
        '
        'lbFaderNr3
        '
        Me.lbFaderNr3.AutoSize = True
        Me.lbFaderNr3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbFaderNr3.Location = New System.Drawing.Point(256, 522)
        Me.lbFaderNr3.Name = "lbFaderNr3"
        Me.lbFaderNr3.Size = New System.Drawing.Size(50, 13)
        Me.lbFaderNr3.TabIndex = 6
        Me.lbFaderNr3.Text = "Fader 3"
        '
        'lbFaderNr2
        '
        Me.lbFaderNr2.AutoSize = True
        Me.lbFaderNr2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbFaderNr2.Location = New System.Drawing.Point(170, 522)
        Me.lbFaderNr2.Name = "lbFaderNr2"
        Me.lbFaderNr2.Size = New System.Drawing.Size(50, 13)
        Me.lbFaderNr2.TabIndex = 4
        Me.lbFaderNr2.Text = "Fader 2"
        '
        'lbMaxLvl
        '
        Me.lbMaxLvl.AutoSize = True
        Me.lbMaxLvl.Location = New System.Drawing.Point(18, 567)
        Me.lbMaxLvl.Name = "lbMaxLvl"
        Me.lbMaxLvl.Size = New System.Drawing.Size(68, 13)
        Me.lbMaxLvl.TabIndex = 2
        Me.lbMaxLvl.Text = "max. Level"
        '
        'lbFaderNr1
        '
        Me.lbFaderNr1.AutoSize = True
        Me.lbFaderNr1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbFaderNr1.Location = New System.Drawing.Point(89, 522)
        Me.lbFaderNr1.Name = "lbFaderNr1"
        Me.lbFaderNr1.Size = New System.Drawing.Size(50, 13)
        Me.lbFaderNr1.TabIndex = 1
        Me.lbFaderNr1.Text = "Fader 1"
        '
        'ShapeContainer1
        '
        Me.ShapeContainer1.Location = New System.Drawing.Point(3, 16)
        Me.ShapeContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.LineShape4, Me.LineShape3, Me.LineShape2, Me.LineShape1})
        Me.ShapeContainer1.Size = New System.Drawing.Size(1124, 611)
        Me.ShapeContainer1.TabIndex = 33
        Me.ShapeContainer1.TabStop = False
        '
        'LineShape4
        '
        Me.LineShape4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.LineShape4.BorderWidth = 2
        Me.LineShape4.Enabled = False
        Me.LineShape4.Name = "LineShape4"
        Me.LineShape4.X1 = 770
        Me.LineShape4.X2 = 1000
        Me.LineShape4.Y1 = 370
        Me.LineShape4.Y2 = 370
        '
        'LineShape3
        '
        Me.LineShape3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.LineShape3.BorderWidth = 2
        Me.LineShape3.Enabled = False
        Me.LineShape3.Name = "LineShape3"
        Me.LineShape3.X1 = 770
        Me.LineShape3.X2 = 1000
        Me.LineShape3.Y1 = 210
        Me.LineShape3.Y2 = 210
        '
        'LineShape2
        '
        Me.LineShape2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.LineShape2.BorderWidth = 2
        Me.LineShape2.Enabled = False
        Me.LineShape2.Name = "LineShape2"
        Me.LineShape2.X1 = 770
        Me.LineShape2.X2 = 1000
        Me.LineShape2.Y1 = 290
        Me.LineShape2.Y2 = 290
        '
        'LineShape1
        '
        Me.LineShape1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.LineShape1.BorderWidth = 2
        Me.LineShape1.Enabled = False
        Me.LineShape1.Name = "LineShape1"
        Me.LineShape1.X1 = 770
        Me.LineShape1.X2 = 1000
        Me.LineShape1.Y1 = 130
        Me.LineShape1.Y2 = 130
        '
        'gbFindArvigo
        '
        Me.gbFindArvigo.Controls.Add(Me.btnIdentify)
        Me.gbFindArvigo.Controls.Add(Me.btnConnect)
        Me.gbFindArvigo.Controls.Add(Me.btnDisconnect)
        Me.gbFindArvigo.Controls.Add(Me.btnSearchArvigo)
        Me.gbFindArvigo.Controls.Add(Me.lbARVIGO)
        Me.gbFindArvigo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbFindArvigo.Location = New System.Drawing.Point(12, 44)
        Me.gbFindArvigo.Name = "gbFindArvigo"
        Me.gbFindArvigo.Size = New System.Drawing.Size(491, 87)
        Me.gbFindArvigo.TabIndex = 50
        Me.gbFindArvigo.TabStop = False
        Me.gbFindArvigo.Text = "Find ARVIGOs in network"
        '
        'btnIdentify
        '
        Me.btnIdentify.Enabled = False
        Me.btnIdentify.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnIdentify.Location = New System.Drawing.Point(310, 56)
        Me.btnIdentify.Name = "btnIdentify"
        Me.btnIdentify.Size = New System.Drawing.Size(75, 23)
        Me.btnIdentify.TabIndex = 57
        Me.btnIdentify.Text = "Identify"
        Me.btnIdentify.UseVisualStyleBackColor = True
        '
        'btnConnect
        '
        Me.btnConnect.Enabled = False
        Me.btnConnect.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnConnect.Location = New System.Drawing.Point(396, 19)
        Me.btnConnect.Name = "btnConnect"
        Me.btnConnect.Size = New System.Drawing.Size(75, 23)
        Me.btnConnect.TabIndex = 54
        Me.btnConnect.Text = "Connect"
        Me.btnConnect.UseVisualStyleBackColor = True
        '
        'btnDisconnect
        '
        Me.btnDisconnect.Enabled = False
        Me.btnDisconnect.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDisconnect.Location = New System.Drawing.Point(396, 56)
        Me.btnDisconnect.Name = "btnDisconnect"
        Me.btnDisconnect.Size = New System.Drawing.Size(75, 23)
        Me.btnDisconnect.TabIndex = 55
        Me.btnDisconnect.Text = "Disconnect"
        Me.btnDisconnect.UseVisualStyleBackColor = True
        '
        'btnSearchArvigo
        '
        Me.btnSearchArvigo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSearchArvigo.Location = New System.Drawing.Point(310, 19)
        Me.btnSearchArvigo.Name = "btnSearchArvigo"
        Me.btnSearchArvigo.Size = New System.Drawing.Size(75, 23)
        Me.btnSearchArvigo.TabIndex = 50
        Me.btnSearchArvigo.Text = "Search"
        Me.btnSearchArvigo.UseVisualStyleBackColor = True
        '
        'lbARVIGO
        '
        Me.lbARVIGO.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.lbARVIGO.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbARVIGO.FormattingEnabled = True
        Me.lbARVIGO.ItemHeight = 14
        Me.lbARVIGO.Location = New System.Drawing.Point(6, 19)
        Me.lbARVIGO.Name = "lbARVIGO"
        Me.lbARVIGO.Size = New System.Drawing.Size(295, 60)
        Me.lbARVIGO.TabIndex = 0
        '
        'gbNetworkSetup
        '
        Me.gbNetworkSetup.Controls.Add(Me.tbPortDSPSet)
        Me.gbNetworkSetup.Controls.Add(Me.cbPortNew)
        Me.gbNetworkSetup.Controls.Add(Me.Button6)
        Me.gbNetworkSetup.Controls.Add(Me.lbDSPPortNew)
        Me.gbNetworkSetup.Controls.Add(Me.lbDSPortNr)
        Me.gbNetworkSetup.Controls.Add(Me.Button5)
        Me.gbNetworkSetup.Controls.Add(Me.tbOut)
        Me.gbNetworkSetup.Controls.Add(Me.tbCommandTest)
        Me.gbNetworkSetup.Controls.Add(Me.Button4)
        Me.gbNetworkSetup.Controls.Add(Me.GroupBox1)
        Me.gbNetworkSetup.Controls.Add(Me.gbArvigoSetIP)
        Me.gbNetworkSetup.Controls.Add(Me.RichTextBox1)
        Me.gbNetworkSetup.Controls.Add(Me.gbSetIP)
        Me.gbNetworkSetup.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbNetworkSetup.Location = New System.Drawing.Point(3, 476)
        Me.gbNetworkSetup.Name = "gbNetworkSetup"
        Me.gbNetworkSetup.Size = New System.Drawing.Size(1130, 630)
        Me.gbNetworkSetup.TabIndex = 3
        Me.gbNetworkSetup.TabStop = False
        Me.gbNetworkSetup.Text = "Network setup"
        Me.gbNetworkSetup.Visible = False
        '
        'tbPortDSPSet
        '
        Me.tbPortDSPSet.Enabled = False
        Me.tbPortDSPSet.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbPortDSPSet.Location = New System.Drawing.Point(233, 316)
        Me.tbPortDSPSet.Name = "tbPortDSPSet"
        Me.tbPortDSPSet.Size = New System.Drawing.Size(100, 20)
        Me.tbPortDSPSet.TabIndex = 56
        Me.tbPortDSPSet.Visible = False
        '
        'cbPortNew
        '
        Me.cbPortNew.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbPortNew.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbPortNew.FormattingEnabled = True
        Me.cbPortNew.Items.AddRange(New Object() {"48630", "48631"})
        Me.cbPortNew.Location = New System.Drawing.Point(233, 289)
        Me.cbPortNew.Name = "cbPortNew"
        Me.cbPortNew.Size = New System.Drawing.Size(100, 21)
        Me.cbPortNew.TabIndex = 58
        Me.cbPortNew.Visible = False
        '
        'Button6
        '
        Me.Button6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button6.Location = New System.Drawing.Point(10, 249)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(101, 23)
        Me.Button6.TabIndex = 62
        Me.Button6.Text = "Setup & Parameter"
        Me.Button6.UseVisualStyleBackColor = True
        Me.Button6.Visible = False
        '
        'lbDSPPortNew
        '
        Me.lbDSPPortNew.AutoSize = True
        Me.lbDSPPortNew.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbDSPPortNew.Location = New System.Drawing.Point(154, 292)
        Me.lbDSPPortNew.Name = "lbDSPPortNew"
        Me.lbDSPPortNew.Size = New System.Drawing.Size(77, 13)
        Me.lbDSPPortNew.TabIndex = 57
        Me.lbDSPPortNew.Text = "Remote Port"
        Me.lbDSPPortNew.Visible = False
        '
        'lbDSPortNr
        '
        Me.lbDSPortNr.AutoSize = True
        Me.lbDSPortNr.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbDSPortNr.Location = New System.Drawing.Point(155, 319)
        Me.lbDSPortNr.Name = "lbDSPortNr"
        Me.lbDSPortNr.Size = New System.Drawing.Size(77, 13)
        Me.lbDSPortNr.TabIndex = 41
        Me.lbDSPortNr.Text = "Remote Port"
        Me.lbDSPortNr.Visible = False
        '
        'Button5
        '
        Me.Button5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button5.Location = New System.Drawing.Point(445, 205)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(75, 23)
        Me.Button5.TabIndex = 61
        Me.Button5.Text = "Convert"
        Me.Button5.UseVisualStyleBackColor = True
        Me.Button5.Visible = False
        '
        'tbOut
        '
        Me.tbOut.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbOut.Location = New System.Drawing.Point(302, 234)
        Me.tbOut.Name = "tbOut"
        Me.tbOut.Size = New System.Drawing.Size(255, 20)
        Me.tbOut.TabIndex = 60
        Me.tbOut.Visible = False
        '
        'tbCommandTest
        '
        Me.tbCommandTest.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbCommandTest.Location = New System.Drawing.Point(302, 207)
        Me.tbCommandTest.Name = "tbCommandTest"
        Me.tbCommandTest.Size = New System.Drawing.Size(137, 20)
        Me.tbCommandTest.TabIndex = 59
        Me.tbCommandTest.Visible = False
        '
        'Button4
        '
        Me.Button4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button4.Location = New System.Drawing.Point(528, 204)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(75, 23)
        Me.Button4.TabIndex = 58
        Me.Button4.Text = "Send NAK"
        Me.Button4.UseVisualStyleBackColor = True
        Me.Button4.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.tbIPDSPSet)
        Me.GroupBox1.Controls.Add(Me.lbDSPIPaddress)
        Me.GroupBox1.Controls.Add(Me.btnGetDSPIP)
        Me.GroupBox1.Location = New System.Drawing.Point(302, 110)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(272, 60)
        Me.GroupBox1.TabIndex = 57
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Get DSP Network Information"
        '
        'tbIPDSPSet
        '
        Me.tbIPDSPSet.Enabled = False
        Me.tbIPDSPSet.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbIPDSPSet.Location = New System.Drawing.Point(87, 26)
        Me.tbIPDSPSet.Name = "tbIPDSPSet"
        Me.tbIPDSPSet.Size = New System.Drawing.Size(100, 20)
        Me.tbIPDSPSet.TabIndex = 55
        '
        'lbDSPIPaddress
        '
        Me.lbDSPIPaddress.AutoSize = True
        Me.lbDSPIPaddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbDSPIPaddress.Location = New System.Drawing.Point(9, 29)
        Me.lbDSPIPaddress.Name = "lbDSPIPaddress"
        Me.lbDSPIPaddress.Size = New System.Drawing.Size(72, 13)
        Me.lbDSPIPaddress.TabIndex = 41
        Me.lbDSPIPaddress.Text = " IP-Address"
        '
        'btnGetDSPIP
        '
        Me.btnGetDSPIP.Enabled = False
        Me.btnGetDSPIP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGetDSPIP.Location = New System.Drawing.Point(193, 24)
        Me.btnGetDSPIP.Name = "btnGetDSPIP"
        Me.btnGetDSPIP.Size = New System.Drawing.Size(75, 23)
        Me.btnGetDSPIP.TabIndex = 54
        Me.btnGetDSPIP.Text = "Get"
        Me.btnGetDSPIP.UseVisualStyleBackColor = True
        '
        'gbArvigoSetIP
        '
        Me.gbArvigoSetIP.Controls.Add(Me.btnSetIPArvigo)
        Me.gbArvigoSetIP.Controls.Add(Me.mtbIPArvigoNew)
        Me.gbArvigoSetIP.Controls.Add(Me.lbIPArvigoNew)
        Me.gbArvigoSetIP.Location = New System.Drawing.Point(17, 585)
        Me.gbArvigoSetIP.Name = "gbArvigoSetIP"
        Me.gbArvigoSetIP.Size = New System.Drawing.Size(272, 63)
        Me.gbArvigoSetIP.TabIndex = 43
        Me.gbArvigoSetIP.TabStop = False
        Me.gbArvigoSetIP.Text = "Set ARVIGO IP"
        Me.gbArvigoSetIP.Visible = False
        '
        'btnSetIPArvigo
        '
        Me.btnSetIPArvigo.Enabled = False
        Me.btnSetIPArvigo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSetIPArvigo.Location = New System.Drawing.Point(191, 26)
        Me.btnSetIPArvigo.Name = "btnSetIPArvigo"
        Me.btnSetIPArvigo.Size = New System.Drawing.Size(75, 23)
        Me.btnSetIPArvigo.TabIndex = 43
        Me.btnSetIPArvigo.Text = "Set"
        Me.btnSetIPArvigo.UseVisualStyleBackColor = True
        '
        'mtbIPArvigoNew
        '
        Me.mtbIPArvigoNew.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mtbIPArvigoNew.Location = New System.Drawing.Point(84, 28)
        Me.mtbIPArvigoNew.Mask = "000.000.000.000"
        Me.mtbIPArvigoNew.Name = "mtbIPArvigoNew"
        Me.mtbIPArvigoNew.Size = New System.Drawing.Size(100, 20)
        Me.mtbIPArvigoNew.TabIndex = 42
        '
        'lbIPArvigoNew
        '
        Me.lbIPArvigoNew.AutoSize = True
        Me.lbIPArvigoNew.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbIPArvigoNew.Location = New System.Drawing.Point(6, 31)
        Me.lbIPArvigoNew.Name = "lbIPArvigoNew"
        Me.lbIPArvigoNew.Size = New System.Drawing.Size(72, 13)
        Me.lbIPArvigoNew.TabIndex = 41
        Me.lbIPArvigoNew.Text = " IP-Address"
        '
        'RichTextBox1
        '
        Me.RichTextBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RichTextBox1.Location = New System.Drawing.Point(616, 19)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.Size = New System.Drawing.Size(500, 240)
        Me.RichTextBox1.TabIndex = 46
        Me.RichTextBox1.Text = ""
        Me.RichTextBox1.Visible = False
        Me.RichTextBox1.WordWrap = False
        '
        'gbSetIP
        '
        Me.gbSetIP.Controls.Add(Me.gbDSPIP)
        Me.gbSetIP.Controls.Add(Me.gbSetxPicoIP)
        Me.gbSetIP.Location = New System.Drawing.Point(8, 19)
        Me.gbSetIP.Name = "gbSetIP"
        Me.gbSetIP.Size = New System.Drawing.Size(288, 160)
        Me.gbSetIP.TabIndex = 45
        Me.gbSetIP.TabStop = False
        Me.gbSetIP.Text = "Configure new IP Addresses"
        '
        'gbDSPIP
        '
        Me.gbDSPIP.Controls.Add(Me.mtbIPDSPNew)
        Me.gbDSPIP.Controls.Add(Me.lbIPDSPNew)
        Me.gbDSPIP.Controls.Add(Me.btnSetIPDSPnew)
        Me.gbDSPIP.Location = New System.Drawing.Point(6, 88)
        Me.gbDSPIP.Name = "gbDSPIP"
        Me.gbDSPIP.Size = New System.Drawing.Size(272, 63)
        Me.gbDSPIP.TabIndex = 44
        Me.gbDSPIP.TabStop = False
        Me.gbDSPIP.Text = "Set DSP Network Information"
        '
        'mtbIPDSPNew
        '
        Me.mtbIPDSPNew.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mtbIPDSPNew.Location = New System.Drawing.Point(84, 28)
        Me.mtbIPDSPNew.Mask = "000.000.000.000"
        Me.mtbIPDSPNew.Name = "mtbIPDSPNew"
        Me.mtbIPDSPNew.Size = New System.Drawing.Size(100, 20)
        Me.mtbIPDSPNew.TabIndex = 42
        '
        'lbIPDSPNew
        '
        Me.lbIPDSPNew.AutoSize = True
        Me.lbIPDSPNew.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbIPDSPNew.Location = New System.Drawing.Point(6, 31)
        Me.lbIPDSPNew.Name = "lbIPDSPNew"
        Me.lbIPDSPNew.Size = New System.Drawing.Size(72, 13)
        Me.lbIPDSPNew.TabIndex = 41
        Me.lbIPDSPNew.Text = " IP-Address"
        '
        'btnSetIPDSPnew
        '
        Me.btnSetIPDSPnew.Enabled = False
        Me.btnSetIPDSPnew.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSetIPDSPnew.Location = New System.Drawing.Point(190, 27)
        Me.btnSetIPDSPnew.Name = "btnSetIPDSPnew"
        Me.btnSetIPDSPnew.Size = New System.Drawing.Size(75, 23)
        Me.btnSetIPDSPnew.TabIndex = 43
        Me.btnSetIPDSPnew.Text = "Set"
        Me.btnSetIPDSPnew.UseVisualStyleBackColor = True
        '
        'gbSetxPicoIP
        '
        Me.gbSetxPicoIP.Controls.Add(Me.btnSetxPicoIP)
        Me.gbSetxPicoIP.Controls.Add(Me.mtbIPxPicoNew)
        Me.gbSetxPicoIP.Controls.Add(Me.lbIPxPicoNew)
        Me.gbSetxPicoIP.Location = New System.Drawing.Point(5, 19)
        Me.gbSetxPicoIP.Name = "gbSetxPicoIP"
        Me.gbSetxPicoIP.Size = New System.Drawing.Size(272, 63)
        Me.gbSetxPicoIP.TabIndex = 50
        Me.gbSetxPicoIP.TabStop = False
        Me.gbSetxPicoIP.Text = "Set ARVIGO IP"
        '
        'btnSetxPicoIP
        '
        Me.btnSetxPicoIP.Enabled = False
        Me.btnSetxPicoIP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSetxPicoIP.Location = New System.Drawing.Point(190, 26)
        Me.btnSetxPicoIP.Name = "btnSetxPicoIP"
        Me.btnSetxPicoIP.Size = New System.Drawing.Size(75, 23)
        Me.btnSetxPicoIP.TabIndex = 43
        Me.btnSetxPicoIP.Text = "Set"
        Me.btnSetxPicoIP.UseVisualStyleBackColor = True
        '
        'mtbIPxPicoNew
        '
        Me.mtbIPxPicoNew.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mtbIPxPicoNew.Location = New System.Drawing.Point(84, 28)
        Me.mtbIPxPicoNew.Mask = "000.000.000.000"
        Me.mtbIPxPicoNew.Name = "mtbIPxPicoNew"
        Me.mtbIPxPicoNew.Size = New System.Drawing.Size(100, 20)
        Me.mtbIPxPicoNew.TabIndex = 42
        '
        'lbIPxPicoNew
        '
        Me.lbIPxPicoNew.AutoSize = True
        Me.lbIPxPicoNew.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbIPxPicoNew.Location = New System.Drawing.Point(6, 31)
        Me.lbIPxPicoNew.Name = "lbIPxPicoNew"
        Me.lbIPxPicoNew.Size = New System.Drawing.Size(72, 13)
        Me.lbIPxPicoNew.TabIndex = 41
        Me.lbIPxPicoNew.Text = " IP-Address"
        '
        'BWClient
        '
        Me.BWClient.WorkerSupportsCancellation = True
        '
        'BWConnect
        '
        Me.BWConnect.WorkerSupportsCancellation = True
        '
        'BWClientSend
        '
        Me.BWClientSend.WorkerSupportsCancellation = True
        '
        'SSBottom
        '
        Me.SSBottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.SSBottom.GripMargin = New System.Windows.Forms.Padding(0)
        Me.SSBottom.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.pbProgressBar})
        Me.SSBottom.Location = New System.Drawing.Point(0, 776)
        Me.SSBottom.Name = "SSBottom"
        Me.SSBottom.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.SSBottom.Size = New System.Drawing.Size(1152, 22)
        Me.SSBottom.TabIndex = 53
        Me.SSBottom.Text = "StatusStrip1"
        '
        'pbProgressBar
        '
        Me.pbProgressBar.BackColor = System.Drawing.Color.White
        Me.pbProgressBar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.pbProgressBar.Name = "pbProgressBar"
        Me.pbProgressBar.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.pbProgressBar.Size = New System.Drawing.Size(100, 16)
        Me.pbProgressBar.Step = 1
        Me.pbProgressBar.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        '
        'Timer2
        '
        Me.Timer2.Interval = 40
        '
        'BWDisconnect
        '
        Me.BWDisconnect.WorkerSupportsCancellation = True
        '
        'TimerDisconnect
        '
        Me.TimerDisconnect.Interval = 250
        '
        'TimerConnect
        '
        Me.TimerConnect.Interval = 200
        '
        'gbNetworkAdapter
        '
        Me.gbNetworkAdapter.Controls.Add(Me.btnRefreshNetwork)
        Me.gbNetworkAdapter.Controls.Add(Me.lbNetworkAdapter)
        Me.gbNetworkAdapter.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbNetworkAdapter.Location = New System.Drawing.Point(559, 44)
        Me.gbNetworkAdapter.Name = "gbNetworkAdapter"
        Me.gbNetworkAdapter.Size = New System.Drawing.Size(261, 87)
        Me.gbNetworkAdapter.TabIndex = 60
        Me.gbNetworkAdapter.TabStop = False
        Me.gbNetworkAdapter.Text = "Network adapter"
        Me.gbNetworkAdapter.Visible = False
        '
        'btnRefreshNetwork
        '
        Me.btnRefreshNetwork.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRefreshNetwork.Location = New System.Drawing.Point(180, 19)
        Me.btnRefreshNetwork.Name = "btnRefreshNetwork"
        Me.btnRefreshNetwork.Size = New System.Drawing.Size(75, 23)
        Me.btnRefreshNetwork.TabIndex = 59
        Me.btnRefreshNetwork.Text = "Refresh"
        Me.btnRefreshNetwork.UseVisualStyleBackColor = True
        Me.btnRefreshNetwork.Visible = False
        '
        'lbNetworkAdapter
        '
        Me.lbNetworkAdapter.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.lbNetworkAdapter.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbNetworkAdapter.FormattingEnabled = True
        Me.lbNetworkAdapter.ItemHeight = 14
        Me.lbNetworkAdapter.Location = New System.Drawing.Point(6, 19)
        Me.lbNetworkAdapter.Name = "lbNetworkAdapter"
        Me.lbNetworkAdapter.Size = New System.Drawing.Size(168, 60)
        Me.lbNetworkAdapter.TabIndex = 0
        '
        'BWGetIPDSP
        '
        Me.BWGetIPDSP.WorkerSupportsCancellation = True
        '
        'Timer3
        '
        Me.Timer3.Interval = 150
        '
        'pbLogo1
        '
        Me.pbLogo1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.pbLogo1.Image = CType(resources.GetObject("pbLogo1.Image"), System.Drawing.Image)
        Me.pbLogo1.Location = New System.Drawing.Point(888, 44)
        Me.pbLogo1.Name = "pbLogo1"
        Me.pbLogo1.Size = New System.Drawing.Size(254, 70)
        Me.pbLogo1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbLogo1.TabIndex = 36
        Me.pbLogo1.TabStop = False
        '
        'gbFWVersion
        '
        Me.gbFWVersion.Controls.Add(Me.tbFWVersion)
        Me.gbFWVersion.Controls.Add(Me.btnGetFWVersion)
        Me.gbFWVersion.Controls.Add(Me.lbFWVersion)
        Me.gbFWVersion.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbFWVersion.Location = New System.Drawing.Point(509, 44)
        Me.gbFWVersion.Name = "gbFWVersion"
        Me.gbFWVersion.Size = New System.Drawing.Size(344, 52)
        Me.gbFWVersion.TabIndex = 61
        Me.gbFWVersion.TabStop = False
        Me.gbFWVersion.Text = "Get Firmware version"
        Me.gbFWVersion.Visible = False
        '
        'tbFWVersion
        '
        Me.tbFWVersion.Enabled = False
        Me.tbFWVersion.Location = New System.Drawing.Point(69, 20)
        Me.tbFWVersion.Name = "tbFWVersion"
        Me.tbFWVersion.Size = New System.Drawing.Size(174, 20)
        Me.tbFWVersion.TabIndex = 57
        Me.tbFWVersion.Text = "ZenroDex2Sym=V1.0"
        '
        'btnGetFWVersion
        '
        Me.btnGetFWVersion.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGetFWVersion.Location = New System.Drawing.Point(249, 18)
        Me.btnGetFWVersion.Name = "btnGetFWVersion"
        Me.btnGetFWVersion.Size = New System.Drawing.Size(75, 23)
        Me.btnGetFWVersion.TabIndex = 43
        Me.btnGetFWVersion.Text = "Get"
        Me.btnGetFWVersion.UseVisualStyleBackColor = True
        '
        'lbFWVersion
        '
        Me.lbFWVersion.AutoSize = True
        Me.lbFWVersion.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbFWVersion.Location = New System.Drawing.Point(6, 23)
        Me.lbFWVersion.Name = "lbFWVersion"
        Me.lbFWVersion.Size = New System.Drawing.Size(57, 13)
        Me.lbFWVersion.TabIndex = 41
        Me.lbFWVersion.Text = "Firmware"
        '
        'lbDisconnectInfo2
        '
        Me.lbDisconnectInfo2.AutoSize = True
        Me.lbDisconnectInfo2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbDisconnectInfo2.Location = New System.Drawing.Point(509, 112)
        Me.lbDisconnectInfo2.Name = "lbDisconnectInfo2"
        Me.lbDisconnectInfo2.Size = New System.Drawing.Size(180, 13)
        Me.lbDisconnectInfo2.TabIndex = 63
        Me.lbDisconnectInfo2.Text = "or to change network settings!"
        Me.lbDisconnectInfo2.Visible = False
        '
        'lbDisconnectInfo1
        '
        Me.lbDisconnectInfo1.AutoSize = True
        Me.lbDisconnectInfo1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbDisconnectInfo1.Location = New System.Drawing.Point(509, 99)
        Me.lbDisconnectInfo1.Name = "lbDisconnectInfo1"
        Me.lbDisconnectInfo1.Size = New System.Drawing.Size(218, 13)
        Me.lbDisconnectInfo1.TabIndex = 62
        Me.lbDisconnectInfo1.Text = "Please disconnect to close programm"
        Me.lbDisconnectInfo1.Visible = False
        '
        'BWSetDSPIP
        '
        Me.BWSetDSPIP.WorkerSupportsCancellation = True
        '
        'BWIdentify
        '
        Me.BWIdentify.WorkerSupportsCancellation = True
        '
        'TimerIdentify
        '
        Me.TimerIdentify.Interval = 70
        '
        'Main
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1152, 798)
        Me.Controls.Add(Me.gbFWVersion)
        Me.Controls.Add(Me.lbDisconnectInfo2)
        Me.Controls.Add(Me.lbDisconnectInfo1)
        Me.Controls.Add(Me.gbNetworkAdapter)
        Me.Controls.Add(Me.gbNetworkSetup)
        Me.Controls.Add(Me.SSBottom)
        Me.Controls.Add(Me.gbFindArvigo)
        Me.Controls.Add(Me.MSMenu)
        Me.Controls.Add(Me.gbARVIGOSetup)
        Me.Controls.Add(Me.pbLogo1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MSMenu
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Main"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Northwind Devices: ZenroDex Setup Tool"
        Me.MSMenu.ResumeLayout(False)
        Me.MSMenu.PerformLayout()
        Me.gbARVIGOSetup.ResumeLayout(False)
        Me.gbARVIGOSetup.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbFindArvigo.ResumeLayout(False)
        Me.gbNetworkSetup.ResumeLayout(False)
        Me.gbNetworkSetup.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.gbArvigoSetIP.ResumeLayout(False)
        Me.gbArvigoSetIP.PerformLayout()
        Me.gbSetIP.ResumeLayout(False)
        Me.gbDSPIP.ResumeLayout(False)
        Me.gbDSPIP.PerformLayout()
        Me.gbSetxPicoIP.ResumeLayout(False)
        Me.gbSetxPicoIP.PerformLayout()
        Me.SSBottom.ResumeLayout(False)
        Me.SSBottom.PerformLayout()
        Me.gbNetworkAdapter.ResumeLayout(False)
        CType(Me.pbLogo1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbFWVersion.ResumeLayout(False)
        Me.gbFWVersion.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
