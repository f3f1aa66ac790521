Partial Public Class frmExFileFormat_Expand
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmExFileFormat_Expand))
		Me.btnClear = New System.Windows.Forms.Button
		Me.pnlOut = New System.Windows.Forms.Panel
		Me.pnlIn = New System.Windows.Forms.Panel
		Me.lbl09 = New System.Windows.Forms.Label
		Me.drp09 = New RenbeTix.Controls.DropBox
		Me.lbl10 = New System.Windows.Forms.Label
		Me.drp10 = New RenbeTix.Controls.DropBox
		Me.lbl08 = New System.Windows.Forms.Label
		Me.drp08 = New RenbeTix.Controls.DropBox
		Me.lbl07 = New System.Windows.Forms.Label
		Me.drp07 = New RenbeTix.Controls.DropBox
		Me.lbl06 = New System.Windows.Forms.Label
		Me.drp06 = New RenbeTix.Controls.DropBox
		Me.lbl05 = New System.Windows.Forms.Label
		Me.drp05 = New RenbeTix.Controls.DropBox
		Me.lbl04 = New System.Windows.Forms.Label
		Me.drp04 = New RenbeTix.Controls.DropBox
		Me.lbl03 = New System.Windows.Forms.Label
		Me.drp03 = New RenbeTix.Controls.DropBox
		Me.lbl02 = New System.Windows.Forms.Label
		Me.lbl01 = New System.Windows.Forms.Label
		Me.lbl00 = New System.Windows.Forms.Label
		Me.drp02 = New RenbeTix.Controls.DropBox
		Me.drp01 = New RenbeTix.Controls.DropBox
		Me.drp00 = New RenbeTix.Controls.DropBox
		Me.lbl11 = New System.Windows.Forms.Label
		Me.drp11 = New RenbeTix.Controls.DropBox
		Me.drp12 = New RenbeTix.Controls.DropBox
		Me.lbl12 = New System.Windows.Forms.Label
		Me.lbl13 = New System.Windows.Forms.Label
		Me.drp13 = New RenbeTix.Controls.DropBox
		Me.lbl14 = New System.Windows.Forms.Label
		Me.drp14 = New RenbeTix.Controls.DropBox
		Me.drp15 = New RenbeTix.Controls.DropBox
		Me.lbl15 = New System.Windows.Forms.Label
		Me.drp16 = New RenbeTix.Controls.DropBox
		Me.lbl16 = New System.Windows.Forms.Label
		Me.drp17 = New RenbeTix.Controls.DropBox
		Me.lbl17 = New System.Windows.Forms.Label
		Me.lbl18 = New System.Windows.Forms.Label
		Me.drp18 = New RenbeTix.Controls.DropBox
		Me.lbl19 = New System.Windows.Forms.Label
		Me.drp19 = New RenbeTix.Controls.DropBox
		Me.drp20 = New RenbeTix.Controls.DropBox
		Me.lbl20 = New System.Windows.Forms.Label
		Me.lbl21 = New System.Windows.Forms.Label
		Me.drp21 = New RenbeTix.Controls.DropBox
		Me.lbl22 = New System.Windows.Forms.Label
		Me.drp22 = New RenbeTix.Controls.DropBox
		Me.lbl23 = New System.Windows.Forms.Label
		Me.drp23 = New RenbeTix.Controls.DropBox
		Me.lbl24 = New System.Windows.Forms.Label
		Me.drp24 = New RenbeTix.Controls.DropBox
		Me.lbl25 = New System.Windows.Forms.Label
		Me.drp25 = New RenbeTix.Controls.DropBox
		Me.lbl26 = New System.Windows.Forms.Label
		Me.drp26 = New RenbeTix.Controls.DropBox
		Me.lbl27 = New System.Windows.Forms.Label
		Me.drp27 = New RenbeTix.Controls.DropBox
		Me.lbl28 = New System.Windows.Forms.Label
		Me.drp28 = New RenbeTix.Controls.DropBox
		Me.lbl29 = New System.Windows.Forms.Label
		Me.drp29 = New RenbeTix.Controls.DropBox
		Me.lbl30 = New System.Windows.Forms.Label
		Me.drp30 = New RenbeTix.Controls.DropBox
		Me.drp31 = New RenbeTix.Controls.DropBox
		Me.lbl31 = New System.Windows.Forms.Label
		Me.lbl32 = New System.Windows.Forms.Label
		Me.drp32 = New RenbeTix.Controls.DropBox
		Me.drp33 = New RenbeTix.Controls.DropBox
		Me.lbl33 = New System.Windows.Forms.Label
		Me.lbl34 = New System.Windows.Forms.Label
		Me.drp34 = New RenbeTix.Controls.DropBox
		Me.drp35 = New RenbeTix.Controls.DropBox
		Me.lbl35 = New System.Windows.Forms.Label
		Me.lblHeading = New System.Windows.Forms.Label
		Me.cboGroup = New System.Windows.Forms.ComboBox
		Me.lblEm = New System.Windows.Forms.Label
		Me.lstEm = New System.Windows.Forms.ListBox
		Me.lblPayroll = New System.Windows.Forms.Label
		Me.btnRight = New System.Windows.Forms.Button
		Me.rptRight = New RenbeTix.Controls.RepeatButton
		Me.btnLeft = New System.Windows.Forms.Button
		Me.rptLeft = New RenbeTix.Controls.RepeatButton
		Me.btnOK = New System.Windows.Forms.Button
		Me.btnHelp = New System.Windows.Forms.Button
		Me.lstPayroll = New System.Windows.Forms.ListBox
		Me.lblGroup = New System.Windows.Forms.Label
		Me.nudColumns = New System.Windows.Forms.NumericUpDown
		Me.lblFields = New System.Windows.Forms.Label
		Me.btnCancel = New System.Windows.Forms.Button
		Me.lblExport = New System.Windows.Forms.Label
		Me.cboDelimiter = New System.Windows.Forms.ComboBox
		Me.lblDelimiter = New System.Windows.Forms.Label
		Me.chkQuotes = New System.Windows.Forms.CheckBox
		Me.txtDelimiter = New System.Windows.Forms.TextBox
		Me.cboFullName = New System.Windows.Forms.ComboBox
		Me.lblFullName = New System.Windows.Forms.Label
		Me.cboPayDate = New System.Windows.Forms.ComboBox
		Me.lblPayDate = New System.Windows.Forms.Label
		Me.btnOptions = New System.Windows.Forms.Button
		Me.cboAdj = New System.Windows.Forms.ComboBox
		Me.lblAdj = New System.Windows.Forms.Label
		Me.btnFixed = New System.Windows.Forms.Button
		Me.lblFixed = New System.Windows.Forms.Label
		Me.txtNoJobs = New System.Windows.Forms.TextBox
		Me.cmbNoJobs = New System.Windows.Forms.ComboBox
		Me.lblNoJobs = New System.Windows.Forms.Label
		Me.pnlOut.SuspendLayout()
		Me.pnlIn.SuspendLayout()
		CType(Me.nudColumns, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'btnClear
		'
		Me.btnClear.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.btnClear.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnClear.Location = New System.Drawing.Point(396, 436)
		Me.btnClear.Name = "btnClear"
		Me.btnClear.Size = New System.Drawing.Size(96, 24)
		Me.btnClear.TabIndex = 27
		Me.btnClear.Text = "Clear"
		'
		'pnlOut
		'
		Me.pnlOut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.pnlOut.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.pnlOut.Controls.Add(Me.pnlIn)
		Me.pnlOut.Location = New System.Drawing.Point(64, 172)
		Me.pnlOut.Name = "pnlOut"
		Me.pnlOut.Size = New System.Drawing.Size(594, 48)
		Me.pnlOut.TabIndex = 40
		'
		'pnlIn
		'
		Me.pnlIn.Controls.Add(Me.lbl09)
		Me.pnlIn.Controls.Add(Me.drp09)
		Me.pnlIn.Controls.Add(Me.lbl10)
		Me.pnlIn.Controls.Add(Me.drp10)
		Me.pnlIn.Controls.Add(Me.lbl08)
		Me.pnlIn.Controls.Add(Me.drp08)
		Me.pnlIn.Controls.Add(Me.lbl07)
		Me.pnlIn.Controls.Add(Me.drp07)
		Me.pnlIn.Controls.Add(Me.lbl06)
		Me.pnlIn.Controls.Add(Me.drp06)
		Me.pnlIn.Controls.Add(Me.lbl05)
		Me.pnlIn.Controls.Add(Me.drp05)
		Me.pnlIn.Controls.Add(Me.lbl04)
		Me.pnlIn.Controls.Add(Me.drp04)
		Me.pnlIn.Controls.Add(Me.lbl03)
		Me.pnlIn.Controls.Add(Me.drp03)
		Me.pnlIn.Controls.Add(Me.lbl02)
		Me.pnlIn.Controls.Add(Me.lbl01)
		Me.pnlIn.Controls.Add(Me.lbl00)
		Me.pnlIn.Controls.Add(Me.drp02)
		Me.pnlIn.Controls.Add(Me.drp01)
		Me.pnlIn.Controls.Add(Me.drp00)
		Me.pnlIn.Controls.Add(Me.lbl11)
		Me.pnlIn.Controls.Add(Me.drp11)
		Me.pnlIn.Controls.Add(Me.drp12)
		Me.pnlIn.Controls.Add(Me.lbl12)
		Me.pnlIn.Controls.Add(Me.lbl13)
		Me.pnlIn.Controls.Add(Me.drp13)
		Me.pnlIn.Controls.Add(Me.lbl14)
		Me.pnlIn.Controls.Add(Me.drp14)
		Me.pnlIn.Controls.Add(Me.drp15)
		Me.pnlIn.Controls.Add(Me.lbl15)
		Me.pnlIn.Controls.Add(Me.drp16)
		Me.pnlIn.Controls.Add(Me.lbl16)
		Me.pnlIn.Controls.Add(Me.drp17)
		Me.pnlIn.Controls.Add(Me.lbl17)
		Me.pnlIn.Controls.Add(Me.lbl18)
		Me.pnlIn.Controls.Add(Me.drp18)
		Me.pnlIn.Controls.Add(Me.lbl19)
		Me.pnlIn.Controls.Add(Me.drp19)
		Me.pnlIn.Controls.Add(Me.drp20)
		Me.pnlIn.Controls.Add(Me.lbl20)
		Me.pnlIn.Controls.Add(Me.lbl21)
		Me.pnlIn.Controls.Add(Me.drp21)
		Me.pnlIn.Controls.Add(Me.lbl22)
		Me.pnlIn.Controls.Add(Me.drp22)
		Me.pnlIn.Controls.Add(Me.lbl23)
		Me.pnlIn.Controls.Add(Me.drp23)
		Me.pnlIn.Controls.Add(Me.lbl24)
		Me.pnlIn.Controls.Add(Me.drp24)
		Me.pnlIn.Controls.Add(Me.lbl25)
		Me.pnlIn.Controls.Add(Me.drp25)
		Me.pnlIn.Controls.Add(Me.lbl26)
		Me.pnlIn.Controls.Add(Me.drp26)
		Me.pnlIn.Controls.Add(Me.lbl27)
		Me.pnlIn.Controls.Add(Me.drp27)
		Me.pnlIn.Controls.Add(Me.lbl28)
		Me.pnlIn.Controls.Add(Me.drp28)
		Me.pnlIn.Controls.Add(Me.lbl29)
		Me.pnlIn.Controls.Add(Me.drp29)
		Me.pnlIn.Controls.Add(Me.lbl30)
		Me.pnlIn.Controls.Add(Me.drp30)
		Me.pnlIn.Controls.Add(Me.drp31)
		Me.pnlIn.Controls.Add(Me.lbl31)
		Me.pnlIn.Controls.Add(Me.lbl32)
		Me.pnlIn.Controls.Add(Me.drp32)
		Me.pnlIn.Controls.Add(Me.drp33)
		Me.pnlIn.Controls.Add(Me.lbl33)
		Me.pnlIn.Controls.Add(Me.lbl34)
		Me.pnlIn.Controls.Add(Me.drp34)
		Me.pnlIn.Controls.Add(Me.drp35)
		Me.pnlIn.Controls.Add(Me.lbl35)
		Me.pnlIn.Location = New System.Drawing.Point(0, 0)
		Me.pnlIn.Name = "pnlIn"
		Me.pnlIn.Size = New System.Drawing.Size(3044, 44)
		Me.pnlIn.TabIndex = 0
		'
		'lbl09
		'
		Me.lbl09.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lbl09.Location = New System.Drawing.Point(764, 4)
		Me.lbl09.Name = "lbl09"
		Me.lbl09.Size = New System.Drawing.Size(76, 16)
		Me.lbl09.TabIndex = 33
		Me.lbl09.Text = "10"
		Me.lbl09.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'drp09
		'
		Me.drp09.AllowDrop = True
		Me.drp09.BackColor = System.Drawing.SystemColors.ControlLightLight
		Me.drp09.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.drp09.ColNumber = 9
		Me.drp09.LinNumber = 0
		Me.drp09.Location = New System.Drawing.Point(760, 20)
		Me.drp09.Name = "drp09"
		Me.drp09.ReadOnly = True
		Me.drp09.Size = New System.Drawing.Size(80, 20)
		Me.drp09.TabIndex = 32
		Me.drp09.TabStop = False
		Me.drp09.Text = ""
		'
		'lbl10
		'
		Me.lbl10.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lbl10.Location = New System.Drawing.Point(848, 4)
		Me.lbl10.Name = "lbl10"
		Me.lbl10.Size = New System.Drawing.Size(76, 16)
		Me.lbl10.TabIndex = 31
		Me.lbl10.Text = "11"
		Me.lbl10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'drp10
		'
		Me.drp10.AllowDrop = True
		Me.drp10.BackColor = System.Drawing.SystemColors.ControlLightLight
		Me.drp10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.drp10.ColNumber = 10
		Me.drp10.LinNumber = 0
		Me.drp10.Location = New System.Drawing.Point(844, 20)
		Me.drp10.Name = "drp10"
		Me.drp10.ReadOnly = True
		Me.drp10.Size = New System.Drawing.Size(80, 20)
		Me.drp10.TabIndex = 30
		Me.drp10.TabStop = False
		Me.drp10.Text = ""
		'
		'lbl08
		'
		Me.lbl08.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lbl08.Location = New System.Drawing.Point(680, 4)
		Me.lbl08.Name = "lbl08"
		Me.lbl08.Size = New System.Drawing.Size(76, 16)
		Me.lbl08.TabIndex = 29
		Me.lbl08.Text = "9"
		Me.lbl08.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'drp08
		'
		Me.drp08.AllowDrop = True
		Me.drp08.BackColor = System.Drawing.SystemColors.ControlLightLight
		Me.drp08.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.drp08.ColNumber = 8
		Me.drp08.LinNumber = 0
		Me.drp08.Location = New System.Drawing.Point(676, 20)
		Me.drp08.Name = "drp08"
		Me.drp08.ReadOnly = True
		Me.drp08.Size = New System.Drawing.Size(80, 20)
		Me.drp08.TabIndex = 28
		Me.drp08.TabStop = False
		Me.drp08.Text = ""
		'
		'lbl07
		'
		Me.lbl07.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lbl07.Location = New System.Drawing.Point(596, 4)
		Me.lbl07.Name = "lbl07"
		Me.lbl07.Size = New System.Drawing.Size(76, 16)
		Me.lbl07.TabIndex = 27
		Me.lbl07.Text = "8"
		Me.lbl07.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'drp07
		'
		Me.drp07.AllowDrop = True
		Me.drp07.BackColor = System.Drawing.SystemColors.ControlLightLight
		Me.drp07.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.drp07.ColNumber = 7
		Me.drp07.LinNumber = 0
		Me.drp07.Location = New System.Drawing.Point(592, 20)
		Me.drp07.Name = "drp07"
		Me.drp07.ReadOnly = True
		Me.drp07.Size = New System.Drawing.Size(80, 20)
		Me.drp07.TabIndex = 26
		Me.drp07.TabStop = False
		Me.drp07.Text = ""
		'
		'lbl06
		'
		Me.lbl06.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lbl06.Location = New System.Drawing.Point(512, 4)
		Me.lbl06.Name = "lbl06"
		Me.lbl06.Size = New System.Drawing.Size(76, 16)
		Me.lbl06.TabIndex = 25
		Me.lbl06.Text = "7"
		Me.lbl06.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'drp06
		'
		Me.drp06.AllowDrop = True
		Me.drp06.BackColor = System.Drawing.SystemColors.ControlLightLight
		Me.drp06.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.drp06.ColNumber = 6
		Me.drp06.LinNumber = 0
		Me.drp06.Location = New System.Drawing.Point(508, 20)
		Me.drp06.Name = "drp06"
		Me.drp06.ReadOnly = True
		Me.drp06.Size = New System.Drawing.Size(80, 20)
		Me.drp06.TabIndex = 24
		Me.drp06.TabStop = False
		Me.drp06.Text = ""
		'
		'lbl05
		'
		Me.lbl05.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lbl05.Location = New System.Drawing.Point(428, 4)
		Me.lbl05.Name = "lbl05"
		Me.lbl05.Size = New System.Drawing.Size(76, 16)
		Me.lbl05.TabIndex = 23
		Me.lbl05.Text = "6"
		Me.lbl05.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'drp05
		'
		Me.drp05.AllowDrop = True
		Me.drp05.BackColor = System.Drawing.SystemColors.ControlLightLight
		Me.drp05.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.drp05.ColNumber = 5
		Me.drp05.LinNumber = 0
		Me.drp05.Location = New System.Drawing.Point(424, 20)
		Me.drp05.Name = "drp05"
		Me.drp05.ReadOnly = True
		Me.drp05.Size = New System.Drawing.Size(80, 20)
		Me.drp05.TabIndex = 22
		Me.drp05.TabStop = False
		Me.drp05.Text = ""
		'
		'lbl04
		'
		Me.lbl04.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lbl04.Location = New System.Drawing.Point(344, 4)
		Me.lbl04.Name = "lbl04"
		Me.lbl04.Size = New System.Drawing.Size(76, 16)
		Me.lbl04.TabIndex = 21
		Me.lbl04.Text = "5"
		Me.lbl04.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'drp04
		'
		Me.drp04.AllowDrop = True
		Me.drp04.BackColor = System.Drawing.SystemColors.ControlLightLight
		Me.drp04.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.drp04.ColNumber = 4
		Me.drp04.LinNumber = 0
		Me.drp04.Location = New System.Drawing.Point(340, 20)
		Me.drp04.Name = "drp04"
		Me.drp04.ReadOnly = True
		Me.drp04.Size = New System.Drawing.Size(80, 20)
		Me.drp04.TabIndex = 20
		Me.drp04.TabStop = False
		Me.drp04.Text = ""
		'
		'lbl03
		'
		Me.lbl03.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lbl03.Location = New System.Drawing.Point(260, 4)
		Me.lbl03.Name = "lbl03"
		Me.lbl03.Size = New System.Drawing.Size(76, 16)
		Me.lbl03.TabIndex = 19
		Me.lbl03.Text = "4"
		Me.lbl03.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'drp03
		'
		Me.drp03.AllowDrop = True
		Me.drp03.BackColor = System.Drawing.SystemColors.ControlLightLight
		Me.drp03.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.drp03.ColNumber = 3
		Me.drp03.LinNumber = 0
		Me.drp03.Location = New System.Drawing.Point(256, 20)
		Me.drp03.Name = "drp03"
		Me.drp03.ReadOnly = True
		Me.drp03.Size = New System.Drawing.Size(80, 20)
		Me.drp03.TabIndex = 18
		Me.drp03.TabStop = False
		Me.drp03.Text = ""
		'
		'lbl02
		'
		Me.lbl02.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lbl02.Location = New System.Drawing.Point(176, 4)
		Me.lbl02.Name = "lbl02"
		Me.lbl02.Size = New System.Drawing.Size(76, 16)
		Me.lbl02.TabIndex = 17
		Me.lbl02.Text = "3"
		Me.lbl02.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'lbl01
		'
		Me.lbl01.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lbl01.Location = New System.Drawing.Point(92, 4)
		Me.lbl01.Name = "lbl01"
		Me.lbl01.Size = New System.Drawing.Size(76, 16)
		Me.lbl01.TabIndex = 16
		Me.lbl01.Text = "2"
		Me.lbl01.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'lbl00
		'
		Me.lbl00.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lbl00.Location = New System.Drawing.Point(8, 4)
		Me.lbl00.Name = "lbl00"
		Me.lbl00.Size = New System.Drawing.Size(76, 16)
		Me.lbl00.TabIndex = 0
		Me.lbl00.Text = "1"
		Me.lbl00.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'drp02
		'
		Me.drp02.AllowDrop = True
		Me.drp02.BackColor = System.Drawing.SystemColors.ControlLightLight
		Me.drp02.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.drp02.ColNumber = 2
		Me.drp02.LinNumber = 0
		Me.drp02.Location = New System.Drawing.Point(172, 20)
		Me.drp02.Name = "drp02"
		Me.drp02.ReadOnly = True
		Me.drp02.Size = New System.Drawing.Size(80, 20)
		Me.drp02.TabIndex = 14
		Me.drp02.TabStop = False
		Me.drp02.Text = ""
		'
		'drp01
		'
		Me.drp01.AllowDrop = True
		Me.drp01.BackColor = System.Drawing.SystemColors.ControlLightLight
		Me.drp01.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.drp01.ColNumber = 1
		Me.drp01.LinNumber = 0
		Me.drp01.Location = New System.Drawing.Point(88, 20)
		Me.drp01.Name = "drp01"
		Me.drp01.ReadOnly = True
		Me.drp01.Size = New System.Drawing.Size(80, 20)
		Me.drp01.TabIndex = 13
		Me.drp01.TabStop = False
		Me.drp01.Text = ""
		'
		'drp00
		'
		Me.drp00.AllowDrop = True
		Me.drp00.BackColor = System.Drawing.SystemColors.ControlLightLight
		Me.drp00.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.drp00.ColNumber = 0
		Me.drp00.LinNumber = 0
		Me.drp00.Location = New System.Drawing.Point(4, 20)
		Me.drp00.Name = "drp00"
		Me.drp00.ReadOnly = True
		Me.drp00.Size = New System.Drawing.Size(80, 20)
		Me.drp00.TabIndex = 1
		Me.drp00.TabStop = False
		Me.drp00.Text = ""
		'
		'lbl11
		'
		Me.lbl11.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lbl11.Location = New System.Drawing.Point(932, 4)
		Me.lbl11.Name = "lbl11"
		Me.lbl11.Size = New System.Drawing.Size(76, 16)
		Me.lbl11.TabIndex = 83
		Me.lbl11.Text = "12"
		Me.lbl11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'drp11
		'
		Me.drp11.AllowDrop = True
		Me.drp11.BackColor = System.Drawing.SystemColors.ControlLightLight
		Me.drp11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.drp11.ColNumber = 11
		Me.drp11.LinNumber = 0
		Me.drp11.Location = New System.Drawing.Point(928, 20)
		Me.drp11.Name = "drp11"
		Me.drp11.ReadOnly = True
		Me.drp11.Size = New System.Drawing.Size(80, 20)
		Me.drp11.TabIndex = 82
		Me.drp11.TabStop = False
		Me.drp11.Text = ""
		'
		'drp12
		'
		Me.drp12.AllowDrop = True
		Me.drp12.BackColor = System.Drawing.SystemColors.ControlLightLight
		Me.drp12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.drp12.ColNumber = 12
		Me.drp12.LinNumber = 0
		Me.drp12.Location = New System.Drawing.Point(1012, 20)
		Me.drp12.Name = "drp12"
		Me.drp12.ReadOnly = True
		Me.drp12.Size = New System.Drawing.Size(80, 20)
		Me.drp12.TabIndex = 82
		Me.drp12.TabStop = False
		Me.drp12.Text = ""
		'
		'lbl12
		'
		Me.lbl12.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lbl12.Location = New System.Drawing.Point(1016, 4)
		Me.lbl12.Name = "lbl12"
		Me.lbl12.Size = New System.Drawing.Size(76, 16)
		Me.lbl12.TabIndex = 83
		Me.lbl12.Text = "13"
		Me.lbl12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'lbl13
		'
		Me.lbl13.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lbl13.Location = New System.Drawing.Point(1100, 4)
		Me.lbl13.Name = "lbl13"
		Me.lbl13.Size = New System.Drawing.Size(76, 16)
		Me.lbl13.TabIndex = 83
		Me.lbl13.Text = "14"
		Me.lbl13.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'drp13
		'
		Me.drp13.AllowDrop = True
		Me.drp13.BackColor = System.Drawing.SystemColors.ControlLightLight
		Me.drp13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.drp13.ColNumber = 13
		Me.drp13.LinNumber = 0
		Me.drp13.Location = New System.Drawing.Point(1096, 20)
		Me.drp13.Name = "drp13"
		Me.drp13.ReadOnly = True
		Me.drp13.Size = New System.Drawing.Size(80, 20)
		Me.drp13.TabIndex = 82
		Me.drp13.TabStop = False
		Me.drp13.Text = ""
		'
		'lbl14
		'
		Me.lbl14.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lbl14.Location = New System.Drawing.Point(1184, 4)
		Me.lbl14.Name = "lbl14"
		Me.lbl14.Size = New System.Drawing.Size(76, 16)
		Me.lbl14.TabIndex = 83
		Me.lbl14.Text = "15"
		Me.lbl14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'drp14
		'
		Me.drp14.AllowDrop = True
		Me.drp14.BackColor = System.Drawing.SystemColors.ControlLightLight
		Me.drp14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.drp14.ColNumber = 14
		Me.drp14.LinNumber = 0
		Me.drp14.Location = New System.Drawing.Point(1180, 20)
		Me.drp14.Name = "drp14"
		Me.drp14.ReadOnly = True
		Me.drp14.Size = New System.Drawing.Size(80, 20)
		Me.drp14.TabIndex = 82
		Me.drp14.TabStop = False
		Me.drp14.Text = ""
		'
		'drp15
		'
		Me.drp15.AllowDrop = True
		Me.drp15.BackColor = System.Drawing.SystemColors.ControlLightLight
		Me.drp15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.drp15.ColNumber = 15
		Me.drp15.LinNumber = 0
		Me.drp15.Location = New System.Drawing.Point(1264, 20)
		Me.drp15.Name = "drp15"
		Me.drp15.ReadOnly = True
		Me.drp15.Size = New System.Drawing.Size(80, 20)
		Me.drp15.TabIndex = 82
		Me.drp15.TabStop = False
		Me.drp15.Text = ""
		'
		'lbl15
		'
		Me.lbl15.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lbl15.Location = New System.Drawing.Point(1268, 4)
		Me.lbl15.Name = "lbl15"
		Me.lbl15.Size = New System.Drawing.Size(76, 16)
		Me.lbl15.TabIndex = 83
		Me.lbl15.Text = "16"
		Me.lbl15.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'drp16
		'
		Me.drp16.AllowDrop = True
		Me.drp16.BackColor = System.Drawing.SystemColors.ControlLightLight
		Me.drp16.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.drp16.ColNumber = 16
		Me.drp16.LinNumber = 0
		Me.drp16.Location = New System.Drawing.Point(1348, 20)
		Me.drp16.Name = "drp16"
		Me.drp16.ReadOnly = True
		Me.drp16.Size = New System.Drawing.Size(80, 20)
		Me.drp16.TabIndex = 82
		Me.drp16.TabStop = False
		Me.drp16.Text = ""
		'
		'lbl16
		'
		Me.lbl16.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lbl16.Location = New System.Drawing.Point(1352, 4)
		Me.lbl16.Name = "lbl16"
		Me.lbl16.Size = New System.Drawing.Size(76, 16)
		Me.lbl16.TabIndex = 83
		Me.lbl16.Text = "17"
		Me.lbl16.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'drp17
		'
		Me.drp17.AllowDrop = True
		Me.drp17.BackColor = System.Drawing.SystemColors.ControlLightLight
		Me.drp17.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.drp17.ColNumber = 17
		Me.drp17.LinNumber = 0
		Me.drp17.Location = New System.Drawing.Point(1432, 20)
		Me.drp17.Name = "drp17"
		Me.drp17.ReadOnly = True
		Me.drp17.Size = New System.Drawing.Size(80, 20)
		Me.drp17.TabIndex = 82
		Me.drp17.TabStop = False
		Me.drp17.Text = ""
		'
		'lbl17
		'
		Me.lbl17.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lbl17.Location = New System.Drawing.Point(1436, 4)
		Me.lbl17.Name = "lbl17"
		Me.lbl17.Size = New System.Drawing.Size(76, 16)
		Me.lbl17.TabIndex = 83
		Me.lbl17.Text = "18"
		Me.lbl17.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'lbl18
		'
		Me.lbl18.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lbl18.Location = New System.Drawing.Point(1520, 4)
		Me.lbl18.Name = "lbl18"
		Me.lbl18.Size = New System.Drawing.Size(76, 16)
		Me.lbl18.TabIndex = 83
		Me.lbl18.Text = "19"
		Me.lbl18.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'drp18
		'
		Me.drp18.AllowDrop = True
		Me.drp18.BackColor = System.Drawing.SystemColors.ControlLightLight
		Me.drp18.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.drp18.ColNumber = 18
		Me.drp18.LinNumber = 0
		Me.drp18.Location = New System.Drawing.Point(1516, 20)
		Me.drp18.Name = "drp18"
		Me.drp18.ReadOnly = True
		Me.drp18.Size = New System.Drawing.Size(80, 20)
		Me.drp18.TabIndex = 82
		Me.drp18.TabStop = False
		Me.drp18.Text = ""
		'
		'lbl19
		'
		Me.lbl19.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lbl19.Location = New System.Drawing.Point(1604, 4)
		Me.lbl19.Name = "lbl19"
		Me.lbl19.Size = New System.Drawing.Size(76, 16)
		Me.lbl19.TabIndex = 83
		Me.lbl19.Text = "20"
		Me.lbl19.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'drp19
		'
		Me.drp19.AllowDrop = True
		Me.drp19.BackColor = System.Drawing.SystemColors.ControlLightLight
		Me.drp19.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.drp19.ColNumber = 19
		Me.drp19.LinNumber = 0
		Me.drp19.Location = New System.Drawing.Point(1600, 20)
		Me.drp19.Name = "drp19"
		Me.drp19.ReadOnly = True
		Me.drp19.Size = New System.Drawing.Size(80, 20)
		Me.drp19.TabIndex = 82
		Me.drp19.TabStop = False
		Me.drp19.Text = ""
		'
		'drp20
		'
		Me.drp20.AllowDrop = True
		Me.drp20.BackColor = System.Drawing.SystemColors.ControlLightLight
		Me.drp20.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.drp20.ColNumber = 20
		Me.drp20.LinNumber = 0
		Me.drp20.Location = New System.Drawing.Point(1684, 20)
		Me.drp20.Name = "drp20"
		Me.drp20.ReadOnly = True
		Me.drp20.Size = New System.Drawing.Size(80, 20)
		Me.drp20.TabIndex = 82
		Me.drp20.TabStop = False
		Me.drp20.Text = ""
		'
		'lbl20
		'
		Me.lbl20.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lbl20.Location = New System.Drawing.Point(1688, 4)
		Me.lbl20.Name = "lbl20"
		Me.lbl20.Size = New System.Drawing.Size(76, 16)
		Me.lbl20.TabIndex = 83
		Me.lbl20.Text = "21"
		Me.lbl20.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'lbl21
		'
		Me.lbl21.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lbl21.Location = New System.Drawing.Point(1772, 4)
		Me.lbl21.Name = "lbl21"
		Me.lbl21.Size = New System.Drawing.Size(76, 16)
		Me.lbl21.TabIndex = 83
		Me.lbl21.Text = "22"
		Me.lbl21.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'drp21
		'
		Me.drp21.AllowDrop = True
		Me.drp21.BackColor = System.Drawing.SystemColors.ControlLightLight
		Me.drp21.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.drp21.ColNumber = 21
		Me.drp21.LinNumber = 0
		Me.drp21.Location = New System.Drawing.Point(1768, 20)
		Me.drp21.Name = "drp21"
		Me.drp21.ReadOnly = True
		Me.drp21.Size = New System.Drawing.Size(80, 20)
		Me.drp21.TabIndex = 82
		Me.drp21.TabStop = False
		Me.drp21.Text = ""
		'
		'lbl22
		'
		Me.lbl22.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lbl22.Location = New System.Drawing.Point(1856, 4)
		Me.lbl22.Name = "lbl22"
		Me.lbl22.Size = New System.Drawing.Size(76, 16)
		Me.lbl22.TabIndex = 83
		Me.lbl22.Text = "23"
		Me.lbl22.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'drp22
		'
		Me.drp22.AllowDrop = True
		Me.drp22.BackColor = System.Drawing.SystemColors.ControlLightLight
		Me.drp22.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.drp22.ColNumber = 22
		Me.drp22.LinNumber = 0
		Me.drp22.Location = New System.Drawing.Point(1852, 20)
		Me.drp22.Name = "drp22"
		Me.drp22.ReadOnly = True
		Me.drp22.Size = New System.Drawing.Size(80, 20)
		Me.drp22.TabIndex = 82
		Me.drp22.TabStop = False
		Me.drp22.Text = ""
		'
		'lbl23
		'
		Me.lbl23.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lbl23.Location = New System.Drawing.Point(1940, 4)
		Me.lbl23.Name = "lbl23"
		Me.lbl23.Size = New System.Drawing.Size(76, 16)
		Me.lbl23.TabIndex = 83
		Me.lbl23.Text = "24"
		Me.lbl23.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'drp23
		'
		Me.drp23.AllowDrop = True
		Me.drp23.BackColor = System.Drawing.SystemColors.ControlLightLight
		Me.drp23.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.drp23.ColNumber = 23
		Me.drp23.LinNumber = 0
		Me.drp23.Location = New System.Drawing.Point(1936, 20)
		Me.drp23.Name = "drp23"
		Me.drp23.ReadOnly = True
		Me.drp23.Size = New System.Drawing.Size(80, 20)
		Me.drp23.TabIndex = 82
		Me.drp23.TabStop = False
		Me.drp23.Text = ""
		'
		'lbl24
		'
		Me.lbl24.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lbl24.Location = New System.Drawing.Point(2024, 4)
		Me.lbl24.Name = "lbl24"
		Me.lbl24.Size = New System.Drawing.Size(76, 16)
		Me.lbl24.TabIndex = 83
		Me.lbl24.Text = "25"
		Me.lbl24.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'drp24
		'
		Me.drp24.AllowDrop = True
		Me.drp24.BackColor = System.Drawing.SystemColors.ControlLightLight
		Me.drp24.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.drp24.ColNumber = 24
		Me.drp24.LinNumber = 0
		Me.drp24.Location = New System.Drawing.Point(2020, 20)
		Me.drp24.Name = "drp24"
		Me.drp24.ReadOnly = True
		Me.drp24.Size = New System.Drawing.Size(80, 20)
		Me.drp24.TabIndex = 82
		Me.drp24.TabStop = False
		Me.drp24.Text = ""
		'
		'lbl25
		'
		Me.lbl25.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lbl25.Location = New System.Drawing.Point(2108, 4)
		Me.lbl25.Name = "lbl25"
		Me.lbl25.Size = New System.Drawing.Size(76, 16)
		Me.lbl25.TabIndex = 83
		Me.lbl25.Text = "26"
		Me.lbl25.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'drp25
		'
		Me.drp25.AllowDrop = True
		Me.drp25.BackColor = System.Drawing.SystemColors.ControlLightLight
		Me.drp25.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.drp25.ColNumber = 25
		Me.drp25.LinNumber = 0
		Me.drp25.Location = New System.Drawing.Point(2104, 20)
		Me.drp25.Name = "drp25"
		Me.drp25.ReadOnly = True
		Me.drp25.Size = New System.Drawing.Size(80, 20)
		Me.drp25.TabIndex = 82
		Me.drp25.TabStop = False
		Me.drp25.Text = ""
		'
		'lbl26
		'
		Me.lbl26.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lbl26.Location = New System.Drawing.Point(2192, 4)
		Me.lbl26.Name = "lbl26"
		Me.lbl26.Size = New System.Drawing.Size(76, 16)
		Me.lbl26.TabIndex = 83
		Me.lbl26.Text = "27"
		Me.lbl26.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'drp26
		'
		Me.drp26.AllowDrop = True
		Me.drp26.BackColor = System.Drawing.SystemColors.ControlLightLight
		Me.drp26.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.drp26.ColNumber = 26
		Me.drp26.LinNumber = 0
		Me.drp26.Location = New System.Drawing.Point(2188, 20)
		Me.drp26.Name = "drp26"
		Me.drp26.ReadOnly = True
		Me.drp26.Size = New System.Drawing.Size(80, 20)
		Me.drp26.TabIndex = 82
		Me.drp26.TabStop = False
		Me.drp26.Text = ""
		'
		'lbl27
		'
		Me.lbl27.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lbl27.Location = New System.Drawing.Point(2276, 4)
		Me.lbl27.Name = "lbl27"
		Me.lbl27.Size = New System.Drawing.Size(76, 16)
		Me.lbl27.TabIndex = 83
		Me.lbl27.Text = "28"
		Me.lbl27.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'drp27
		'
		Me.drp27.AllowDrop = True
		Me.drp27.BackColor = System.Drawing.SystemColors.ControlLightLight
		Me.drp27.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.drp27.ColNumber = 27
		Me.drp27.LinNumber = 0
		Me.drp27.Location = New System.Drawing.Point(2272, 20)
		Me.drp27.Name = "drp27"
		Me.drp27.ReadOnly = True
		Me.drp27.Size = New System.Drawing.Size(80, 20)
		Me.drp27.TabIndex = 82
		Me.drp27.TabStop = False
		Me.drp27.Text = ""
		'
		'lbl28
		'
		Me.lbl28.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lbl28.Location = New System.Drawing.Point(2360, 4)
		Me.lbl28.Name = "lbl28"
		Me.lbl28.Size = New System.Drawing.Size(76, 16)
		Me.lbl28.TabIndex = 83
		Me.lbl28.Text = "29"
		Me.lbl28.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'drp28
		'
		Me.drp28.AllowDrop = True
		Me.drp28.BackColor = System.Drawing.SystemColors.ControlLightLight
		Me.drp28.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.drp28.ColNumber = 28
		Me.drp28.LinNumber = 0
		Me.drp28.Location = New System.Drawing.Point(2356, 20)
		Me.drp28.Name = "drp28"
		Me.drp28.ReadOnly = True
		Me.drp28.Size = New System.Drawing.Size(80, 20)
		Me.drp28.TabIndex = 82
		Me.drp28.TabStop = False
		Me.drp28.Text = ""
		'
		'lbl29
		'
		Me.lbl29.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lbl29.Location = New System.Drawing.Point(2444, 4)
		Me.lbl29.Name = "lbl29"
		Me.lbl29.Size = New System.Drawing.Size(76, 16)
		Me.lbl29.TabIndex = 83
		Me.lbl29.Text = "30"
		Me.lbl29.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'drp29
		'
		Me.drp29.AllowDrop = True
		Me.drp29.BackColor = System.Drawing.SystemColors.ControlLightLight
		Me.drp29.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.drp29.ColNumber = 29
		Me.drp29.LinNumber = 0
		Me.drp29.Location = New System.Drawing.Point(2440, 20)
		Me.drp29.Name = "drp29"
		Me.drp29.ReadOnly = True
		Me.drp29.Size = New System.Drawing.Size(80, 20)
		Me.drp29.TabIndex = 82
		Me.drp29.TabStop = False
		Me.drp29.Text = ""
		'
		'lbl30
		'
		Me.lbl30.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lbl30.Location = New System.Drawing.Point(2528, 4)
		Me.lbl30.Name = "lbl30"
		Me.lbl30.Size = New System.Drawing.Size(76, 16)
		Me.lbl30.TabIndex = 83
		Me.lbl30.Text = "31"
		Me.lbl30.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'drp30
		'
		Me.drp30.AllowDrop = True
		Me.drp30.BackColor = System.Drawing.SystemColors.ControlLightLight
		Me.drp30.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.drp30.ColNumber = 30
		Me.drp30.LinNumber = 0
		Me.drp30.Location = New System.Drawing.Point(2524, 20)
		Me.drp30.Name = "drp30"
		Me.drp30.ReadOnly = True
		Me.drp30.Size = New System.Drawing.Size(80, 20)
		Me.drp30.TabIndex = 82
		Me.drp30.TabStop = False
		Me.drp30.Text = ""
		'
		'drp31
		'
		Me.drp31.AllowDrop = True
		Me.drp31.BackColor = System.Drawing.SystemColors.ControlLightLight
		Me.drp31.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.drp31.ColNumber = 31
		Me.drp31.LinNumber = 0
		Me.drp31.Location = New System.Drawing.Point(2608, 20)
		Me.drp31.Name = "drp31"
		Me.drp31.ReadOnly = True
		Me.drp31.Size = New System.Drawing.Size(80, 20)
		Me.drp31.TabIndex = 82
		Me.drp31.TabStop = False
		Me.drp31.Text = ""
		'
		'lbl31
		'
		Me.lbl31.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lbl31.Location = New System.Drawing.Point(2612, 4)
		Me.lbl31.Name = "lbl31"
		Me.lbl31.Size = New System.Drawing.Size(76, 16)
		Me.lbl31.TabIndex = 83
		Me.lbl31.Text = "32"
		Me.lbl31.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'lbl32
		'
		Me.lbl32.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lbl32.Location = New System.Drawing.Point(2696, 4)
		Me.lbl32.Name = "lbl32"
		Me.lbl32.Size = New System.Drawing.Size(76, 16)
		Me.lbl32.TabIndex = 83
		Me.lbl32.Text = "33"
		Me.lbl32.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'drp32
		'
		Me.drp32.AllowDrop = True
		Me.drp32.BackColor = System.Drawing.SystemColors.ControlLightLight
		Me.drp32.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.drp32.ColNumber = 32
		Me.drp32.LinNumber = 0
		Me.drp32.Location = New System.Drawing.Point(2692, 20)
		Me.drp32.Name = "drp32"
		Me.drp32.ReadOnly = True
		Me.drp32.Size = New System.Drawing.Size(80, 20)
		Me.drp32.TabIndex = 82
		Me.drp32.TabStop = False
		Me.drp32.Text = ""
		'
		'drp33
		'
		Me.drp33.AllowDrop = True
		Me.drp33.BackColor = System.Drawing.SystemColors.ControlLightLight
		Me.drp33.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.drp33.ColNumber = 33
		Me.drp33.LinNumber = 0
		Me.drp33.Location = New System.Drawing.Point(2776, 20)
		Me.drp33.Name = "drp33"
		Me.drp33.ReadOnly = True
		Me.drp33.Size = New System.Drawing.Size(80, 20)
		Me.drp33.TabIndex = 82
		Me.drp33.TabStop = False
		Me.drp33.Text = ""
		'
		'lbl33
		'
		Me.lbl33.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lbl33.Location = New System.Drawing.Point(2780, 4)
		Me.lbl33.Name = "lbl33"
		Me.lbl33.Size = New System.Drawing.Size(76, 16)
		Me.lbl33.TabIndex = 83
		Me.lbl33.Text = "34"
		Me.lbl33.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'lbl34
		'
		Me.lbl34.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lbl34.Location = New System.Drawing.Point(2864, 4)
		Me.lbl34.Name = "lbl34"
		Me.lbl34.Size = New System.Drawing.Size(76, 16)
		Me.lbl34.TabIndex = 83
		Me.lbl34.Text = "35"
		Me.lbl34.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'drp34
		'
		Me.drp34.AllowDrop = True
		Me.drp34.BackColor = System.Drawing.SystemColors.ControlLightLight
		Me.drp34.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.drp34.ColNumber = 34
		Me.drp34.LinNumber = 0
		Me.drp34.Location = New System.Drawing.Point(2860, 20)
		Me.drp34.Name = "drp34"
		Me.drp34.ReadOnly = True
		Me.drp34.Size = New System.Drawing.Size(80, 20)
		Me.drp34.TabIndex = 82
		Me.drp34.TabStop = False
		Me.drp34.Text = ""
		'
		'drp35
		'
		Me.drp35.AllowDrop = True
		Me.drp35.BackColor = System.Drawing.SystemColors.ControlLightLight
		Me.drp35.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.drp35.ColNumber = 35
		Me.drp35.LinNumber = 0
		Me.drp35.Location = New System.Drawing.Point(2944, 20)
		Me.drp35.Name = "drp35"
		Me.drp35.ReadOnly = True
		Me.drp35.Size = New System.Drawing.Size(80, 20)
		Me.drp35.TabIndex = 82
		Me.drp35.TabStop = False
		Me.drp35.Text = ""
		'
		'lbl35
		'
		Me.lbl35.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lbl35.Location = New System.Drawing.Point(2948, 4)
		Me.lbl35.Name = "lbl35"
		Me.lbl35.Size = New System.Drawing.Size(76, 16)
		Me.lbl35.TabIndex = 83
		Me.lbl35.Text = "36"
		Me.lbl35.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'lblHeading
		'
		Me.lblHeading.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.lblHeading.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.lblHeading.Location = New System.Drawing.Point(16, 156)
		Me.lblHeading.Name = "lblHeading"
		Me.lblHeading.Size = New System.Drawing.Size(108, 14)
		Me.lblHeading.TabIndex = 19
		Me.lblHeading.Text = "Field Headings:"
		'
		'cboGroup
		'
		Me.cboGroup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboGroup.Location = New System.Drawing.Point(104, 44)
		Me.cboGroup.MaxDropDownItems = 50
		Me.cboGroup.Name = "cboGroup"
		Me.cboGroup.Size = New System.Drawing.Size(172, 21)
		Me.cboGroup.TabIndex = 2
		'
		'lblEm
		'
		Me.lblEm.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.lblEm.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.lblEm.Location = New System.Drawing.Point(392, 232)
		Me.lblEm.Name = "lblEm"
		Me.lblEm.Size = New System.Drawing.Size(148, 12)
		Me.lblEm.TabIndex = 45
		Me.lblEm.Text = "Employee Data:"
		'
		'lstEm
		'
		Me.lstEm.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.lstEm.Location = New System.Drawing.Point(388, 244)
		Me.lstEm.Name = "lstEm"
		Me.lstEm.Size = New System.Drawing.Size(268, 173)
		Me.lstEm.TabIndex = 23
		'
		'lblPayroll
		'
		Me.lblPayroll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.lblPayroll.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.lblPayroll.Location = New System.Drawing.Point(68, 232)
		Me.lblPayroll.Name = "lblPayroll"
		Me.lblPayroll.Size = New System.Drawing.Size(148, 12)
		Me.lblPayroll.TabIndex = 43
		Me.lblPayroll.Text = "Payroll Data:"
		'
		'btnRight
		'
		Me.btnRight.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.btnRight.FlatStyle = System.Windows.Forms.FlatStyle.Popup
		Me.btnRight.Image = CType(resources.GetObject("btnRight.Image"), System.Drawing.Image)
		Me.btnRight.Location = New System.Drawing.Point(688, 192)
		Me.btnRight.Name = "btnRight"
		Me.btnRight.Size = New System.Drawing.Size(20, 20)
		Me.btnRight.TabIndex = 42
		Me.btnRight.TabStop = False
		'
		'rptRight
		'
		Me.rptRight.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.rptRight.Location = New System.Drawing.Point(664, 192)
		Me.rptRight.Name = "rptRight"
		Me.rptRight.Orientation = RenbeTix.Support.cEnumB.Orientation.East
		Me.rptRight.Size = New System.Drawing.Size(20, 20)
		Me.rptRight.TabIndex = 41
		Me.rptRight.TabStop = False
		'
		'btnLeft
		'
		Me.btnLeft.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.btnLeft.FlatStyle = System.Windows.Forms.FlatStyle.Popup
		Me.btnLeft.Image = CType(resources.GetObject("btnLeft.Image"), System.Drawing.Image)
		Me.btnLeft.Location = New System.Drawing.Point(16, 192)
		Me.btnLeft.Name = "btnLeft"
		Me.btnLeft.Size = New System.Drawing.Size(20, 20)
		Me.btnLeft.TabIndex = 20
		Me.btnLeft.TabStop = False
		'
		'rptLeft
		'
		Me.rptLeft.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.rptLeft.Location = New System.Drawing.Point(40, 192)
		Me.rptLeft.Name = "rptLeft"
		Me.rptLeft.Orientation = RenbeTix.Support.cEnumB.Orientation.West
		Me.rptLeft.Size = New System.Drawing.Size(20, 20)
		Me.rptLeft.TabIndex = 21
		Me.rptLeft.TabStop = False
		'
		'btnOK
		'
		Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnOK.Location = New System.Drawing.Point(76, 436)
		Me.btnOK.Name = "btnOK"
		Me.btnOK.Size = New System.Drawing.Size(96, 24)
		Me.btnOK.TabIndex = 24
		Me.btnOK.Text = "OK"
		'
		'btnHelp
		'
		Me.btnHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.btnHelp.CausesValidation = False
		Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnHelp.Location = New System.Drawing.Point(604, 436)
		Me.btnHelp.Name = "btnHelp"
		Me.btnHelp.Size = New System.Drawing.Size(96, 24)
		Me.btnHelp.TabIndex = 29
		Me.btnHelp.Text = "Help"
		'
		'lstPayroll
		'
		Me.lstPayroll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.lstPayroll.Location = New System.Drawing.Point(64, 244)
		Me.lstPayroll.Name = "lstPayroll"
		Me.lstPayroll.Size = New System.Drawing.Size(268, 173)
		Me.lstPayroll.TabIndex = 22
		'
		'lblGroup
		'
		Me.lblGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.lblGroup.Location = New System.Drawing.Point(16, 46)
		Me.lblGroup.Name = "lblGroup"
		Me.lblGroup.Size = New System.Drawing.Size(84, 16)
		Me.lblGroup.TabIndex = 1
		Me.lblGroup.Text = "Group By:"
		'
		'nudColumns
		'
		Me.nudColumns.Location = New System.Drawing.Point(660, 136)
		Me.nudColumns.Maximum = New Decimal(New Integer() {36, 0, 0, 0})
		Me.nudColumns.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
		Me.nudColumns.Name = "nudColumns"
		Me.nudColumns.Size = New System.Drawing.Size(48, 20)
		Me.nudColumns.TabIndex = 18
		Me.nudColumns.Value = New Decimal(New Integer() {2, 0, 0, 0})
		'
		'lblFields
		'
		Me.lblFields.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.lblFields.Location = New System.Drawing.Point(556, 140)
		Me.lblFields.Name = "lblFields"
		Me.lblFields.Size = New System.Drawing.Size(100, 16)
		Me.lblFields.TabIndex = 17
		Me.lblFields.Text = "Fields Per Record:"
		'
		'btnCancel
		'
		Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnCancel.Location = New System.Drawing.Point(500, 436)
		Me.btnCancel.Name = "btnCancel"
		Me.btnCancel.Size = New System.Drawing.Size(96, 24)
		Me.btnCancel.TabIndex = 28
		Me.btnCancel.Text = "Cancel"
		'
		'lblExport
		'
		Me.lblExport.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.lblExport.Location = New System.Drawing.Point(16, 18)
		Me.lblExport.Name = "lblExport"
		Me.lblExport.Size = New System.Drawing.Size(276, 16)
		Me.lblExport.TabIndex = 0
		Me.lblExport.Text = "GL Account Breakout: "
		'
		'cboDelimiter
		'
		Me.cboDelimiter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboDelimiter.Items.AddRange(New Object() {"Tab Character", "Comma", "Semicolon", "Space"})
		Me.cboDelimiter.Location = New System.Drawing.Point(104, 74)
		Me.cboDelimiter.Name = "cboDelimiter"
		Me.cboDelimiter.Size = New System.Drawing.Size(116, 21)
		Me.cboDelimiter.TabIndex = 4
		'
		'lblDelimiter
		'
		Me.lblDelimiter.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.lblDelimiter.Location = New System.Drawing.Point(16, 76)
		Me.lblDelimiter.Name = "lblDelimiter"
		Me.lblDelimiter.Size = New System.Drawing.Size(60, 16)
		Me.lblDelimiter.TabIndex = 3
		Me.lblDelimiter.Text = "Delimiter:"
		'
		'chkQuotes
		'
		Me.chkQuotes.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.chkQuotes.Location = New System.Drawing.Point(16, 104)
		Me.chkQuotes.Name = "chkQuotes"
		Me.chkQuotes.Size = New System.Drawing.Size(236, 16)
		Me.chkQuotes.TabIndex = 7
		Me.chkQuotes.Text = "Surround each field with quotation marks."
		'
		'txtDelimiter
		'
		Me.txtDelimiter.Location = New System.Drawing.Point(236, 74)
		Me.txtDelimiter.MaxLength = 5
		Me.txtDelimiter.Name = "txtDelimiter"
		Me.txtDelimiter.Size = New System.Drawing.Size(40, 20)
		Me.txtDelimiter.TabIndex = 5
		Me.txtDelimiter.Text = ""
		Me.txtDelimiter.Visible = False
		'
		'cboFullName
		'
		Me.cboFullName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboFullName.Location = New System.Drawing.Point(472, 16)
		Me.cboFullName.MaxDropDownItems = 50
		Me.cboFullName.Name = "cboFullName"
		Me.cboFullName.Size = New System.Drawing.Size(240, 21)
		Me.cboFullName.TabIndex = 9
		'
		'lblFullName
		'
		Me.lblFullName.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.lblFullName.Location = New System.Drawing.Point(372, 18)
		Me.lblFullName.Name = "lblFullName"
		Me.lblFullName.Size = New System.Drawing.Size(96, 16)
		Me.lblFullName.TabIndex = 8
		Me.lblFullName.Text = "Full Name Format:"
		'
		'cboPayDate
		'
		Me.cboPayDate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboPayDate.Location = New System.Drawing.Point(472, 44)
		Me.cboPayDate.MaxDropDownItems = 50
		Me.cboPayDate.Name = "cboPayDate"
		Me.cboPayDate.Size = New System.Drawing.Size(172, 21)
		Me.cboPayDate.TabIndex = 11
		'
		'lblPayDate
		'
		Me.lblPayDate.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.lblPayDate.Location = New System.Drawing.Point(372, 46)
		Me.lblPayDate.Name = "lblPayDate"
		Me.lblPayDate.Size = New System.Drawing.Size(96, 16)
		Me.lblPayDate.TabIndex = 10
		Me.lblPayDate.Text = "Date Format:"
		'
		'btnOptions
		'
		Me.btnOptions.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.btnOptions.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnOptions.Location = New System.Drawing.Point(180, 436)
		Me.btnOptions.Name = "btnOptions"
		Me.btnOptions.Size = New System.Drawing.Size(96, 24)
		Me.btnOptions.TabIndex = 25
		Me.btnOptions.Text = "Detail Options"
		'
		'cboAdj
		'
		Me.cboAdj.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboAdj.Location = New System.Drawing.Point(472, 74)
		Me.cboAdj.MaxDropDownItems = 50
		Me.cboAdj.Name = "cboAdj"
		Me.cboAdj.Size = New System.Drawing.Size(240, 21)
		Me.cboAdj.TabIndex = 13
		'
		'lblAdj
		'
		Me.lblAdj.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.lblAdj.Location = New System.Drawing.Point(372, 76)
		Me.lblAdj.Name = "lblAdj"
		Me.lblAdj.Size = New System.Drawing.Size(96, 16)
		Me.lblAdj.TabIndex = 12
		Me.lblAdj.Text = "Adjustments:"
		'
		'btnFixed
		'
		Me.btnFixed.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.btnFixed.Enabled = False
		Me.btnFixed.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnFixed.Location = New System.Drawing.Point(284, 436)
		Me.btnFixed.Name = "btnFixed"
		Me.btnFixed.Size = New System.Drawing.Size(104, 24)
		Me.btnFixed.TabIndex = 26
		Me.btnFixed.Text = "Fixed Width Setup"
		'
		'lblFixed
		'
		Me.lblFixed.Location = New System.Drawing.Point(220, 80)
		Me.lblFixed.Name = "lblFixed"
		Me.lblFixed.Size = New System.Drawing.Size(104, 16)
		Me.lblFixed.TabIndex = 6
		Me.lblFixed.Text = "(Fixed Width File)"
		'
		'txtNoJobs
		'
		Me.txtNoJobs.Location = New System.Drawing.Point(596, 102)
		Me.txtNoJobs.MaxLength = 30
		Me.txtNoJobs.Name = "txtNoJobs"
		Me.txtNoJobs.Size = New System.Drawing.Size(68, 20)
		Me.txtNoJobs.TabIndex = 16
		Me.txtNoJobs.Text = ""
		'
		'cmbNoJobs
		'
		Me.cmbNoJobs.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbNoJobs.Location = New System.Drawing.Point(472, 102)
		Me.cmbNoJobs.Name = "cmbNoJobs"
		Me.cmbNoJobs.Size = New System.Drawing.Size(116, 21)
		Me.cmbNoJobs.TabIndex = 15
		'
		'lblNoJobs
		'
		Me.lblNoJobs.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.lblNoJobs.Location = New System.Drawing.Point(372, 104)
		Me.lblNoJobs.Name = "lblNoJobs"
		Me.lblNoJobs.Size = New System.Drawing.Size(96, 16)
		Me.lblNoJobs.TabIndex = 14
		Me.lblNoJobs.Text = "No Dept or Jobs: "
		'
		'frmExFileFormat_Expand
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(728, 480)
		Me.Controls.Add(Me.lblNoJobs)
		Me.Controls.Add(Me.cmbNoJobs)
		Me.Controls.Add(Me.txtNoJobs)
		Me.Controls.Add(Me.txtDelimiter)
		Me.Controls.Add(Me.btnFixed)
		Me.Controls.Add(Me.cboAdj)
		Me.Controls.Add(Me.lblAdj)
		Me.Controls.Add(Me.btnOptions)
		Me.Controls.Add(Me.cboPayDate)
		Me.Controls.Add(Me.lblPayDate)
		Me.Controls.Add(Me.cboFullName)
		Me.Controls.Add(Me.lblFullName)
		Me.Controls.Add(Me.cboDelimiter)
		Me.Controls.Add(Me.lblDelimiter)
		Me.Controls.Add(Me.chkQuotes)
		Me.Controls.Add(Me.lblExport)
		Me.Controls.Add(Me.btnClear)
		Me.Controls.Add(Me.pnlOut)
		Me.Controls.Add(Me.lblHeading)
		Me.Controls.Add(Me.cboGroup)
		Me.Controls.Add(Me.lblEm)
		Me.Controls.Add(Me.lstEm)
		Me.Controls.Add(Me.lblPayroll)
		Me.Controls.Add(Me.btnRight)
		Me.Controls.Add(Me.rptRight)
		Me.Controls.Add(Me.btnLeft)
		Me.Controls.Add(Me.rptLeft)
		Me.Controls.Add(Me.btnOK)
		Me.Controls.Add(Me.btnHelp)
		Me.Controls.Add(Me.lstPayroll)
		Me.Controls.Add(Me.lblGroup)
		Me.Controls.Add(Me.nudColumns)
		Me.Controls.Add(Me.lblFields)
		Me.Controls.Add(Me.btnCancel)
		Me.Controls.Add(Me.lblFixed)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmExFileFormat_Expand"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Universal Export File Setup"
		Me.pnlOut.ResumeLayout(False)
		Me.pnlIn.ResumeLayout(False)
		CType(Me.nudColumns, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub

#End Region

End Class
