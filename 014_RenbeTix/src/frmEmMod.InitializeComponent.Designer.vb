Partial Class frmEmMod
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.txtLastName = New System.Windows.Forms.TextBox
        Me.btnOK = New System.Windows.Forms.Button
        Me.lblLastName = New System.Windows.Forms.Label
        Me.lblFirstName = New System.Windows.Forms.Label
        Me.txtFirstName = New System.Windows.Forms.TextBox
        Me.lblMiddleName = New System.Windows.Forms.Label
        Me.txtMiddleName = New System.Windows.Forms.TextBox
        Me.lblPrefix = New System.Windows.Forms.Label
        Me.lblSuffix = New System.Windows.Forms.Label
        Me.lblEmNumber = New System.Windows.Forms.Label
        Me.txtEmNumber = New System.Windows.Forms.TextBox
        Me.lblSSAN = New System.Windows.Forms.Label
        Me.txtSSAN = New System.Windows.Forms.TextBox
        Me.lblStatus = New System.Windows.Forms.Label
        Me.cboStatus = New System.Windows.Forms.ComboBox
        Me.btnCancel = New System.Windows.Forms.Button
        Me.cboPrefix = New System.Windows.Forms.ComboBox
        Me.tbs = New System.Windows.Forms.TabControl
        Me.tabAddress = New System.Windows.Forms.TabPage
        Me.btnAddressAdvanced = New System.Windows.Forms.Button
        Me.txtAddressCity = New System.Windows.Forms.TextBox
        Me.txtAddressStreet2 = New System.Windows.Forms.TextBox
        Me.txtAddressStreet1 = New System.Windows.Forms.TextBox
        Me.txtAddressPostalCode = New System.Windows.Forms.TextBox
        Me.lblAddressPostalCode = New System.Windows.Forms.Label
        Me.usrAddressState = New RenbeTix.Controls.StatePicker
        Me.lblAddressState = New System.Windows.Forms.Label
        Me.lblAddressCity = New System.Windows.Forms.Label
        Me.lblAddressStreet2 = New System.Windows.Forms.Label
        Me.lblAddressStreet1 = New System.Windows.Forms.Label
        Me.tabPersonal = New System.Windows.Forms.TabPage
        Me.txtPersonalMobilePhone = New System.Windows.Forms.TextBox
        Me.lblPersonalMobilePhone = New System.Windows.Forms.Label
        Me.txtPersonalRace = New System.Windows.Forms.TextBox
        Me.lblPersonalRace = New System.Windows.Forms.Label
        Me.dtpPersonalDateOfBirth = New RenbeTix.Controls.DatePicker
        Me.lblPersonalDateOfBirth = New System.Windows.Forms.Label
        Me.rdoPersonalSexFemale = New System.Windows.Forms.RadioButton
        Me.rdoPersonalSexMale = New System.Windows.Forms.RadioButton
        Me.lblPersonalSex = New System.Windows.Forms.Label
        Me.txtPersonalEmailAddress = New System.Windows.Forms.TextBox
        Me.lblPersonalEmailAddress = New System.Windows.Forms.Label
        Me.txtPersonalContactName = New System.Windows.Forms.TextBox
        Me.lblPersonalContactName = New System.Windows.Forms.Label
        Me.txtPersonalEmergencyPhone = New System.Windows.Forms.TextBox
        Me.lblPersonalEmergencyPhone = New System.Windows.Forms.Label
        Me.txtPersonalSpouseName = New System.Windows.Forms.TextBox
        Me.lblPersonalSpouseName = New System.Windows.Forms.Label
        Me.txtPersonalHomePhone = New System.Windows.Forms.TextBox
        Me.lblPersonalHomePhone = New System.Windows.Forms.Label
        Me.tabEmployment = New System.Windows.Forms.TabPage
        Me.chkEmploySeasonal = New System.Windows.Forms.CheckBox
        Me.chkEmployFamily = New System.Windows.Forms.CheckBox
        Me.lblEmployMonthly = New System.Windows.Forms.Label
        Me.lnkEmployMonthly = New System.Windows.Forms.LinkLabel
        Me.chkEmployOfficer = New System.Windows.Forms.CheckBox
        Me.dtpEmployRehired = New RenbeTix.Controls.DatePicker
        Me.lblEmployRehired = New System.Windows.Forms.Label
        Me.chkEmployStatutory = New System.Windows.Forms.CheckBox
        Me.dtpEmployEval = New RenbeTix.Controls.DatePicker
        Me.dtpEmployRaise = New RenbeTix.Controls.DatePicker
        Me.dtpEmployHired = New RenbeTix.Controls.DatePicker
        Me.lblEmployEval = New System.Windows.Forms.Label
        Me.grpEmploy = New System.Windows.Forms.GroupBox
        Me.txtEmployTerminationReason = New System.Windows.Forms.TextBox
        Me.lblEmployTerminationReason = New System.Windows.Forms.Label
        Me.lblEmployTerminated = New System.Windows.Forms.Label
        Me.chkEmployTerminated = New System.Windows.Forms.CheckBox
        Me.dtpEmployTerminated = New RenbeTix.Controls.DatePicker
        Me.lblEmployRaise = New System.Windows.Forms.Label
        Me.lblEmployHired = New System.Windows.Forms.Label
        Me.txtEmployBadge = New System.Windows.Forms.TextBox
        Me.lblEmployBadge = New System.Windows.Forms.Label
        Me.txtEmployJobTitle = New System.Windows.Forms.TextBox
        Me.lblEmployJobTitle = New System.Windows.Forms.Label
        Me.tabPay = New System.Windows.Forms.TabPage
        Me.txtPayCkMemo = New System.Windows.Forms.TextBox
        Me.lblPayCkMemo = New System.Windows.Forms.Label
        Me.cboPayPayFrom = New System.Windows.Forms.ComboBox
        Me.lblPayPayFrom = New System.Windows.Forms.Label
        Me.lblPayFrequency = New System.Windows.Forms.Label
        Me.cboPayFrequency = New System.Windows.Forms.ComboBox
        Me.tabIncomes = New System.Windows.Forms.TabPage
        Me.btnIncDelete = New System.Windows.Forms.Button
        Me.btnIncModify = New System.Windows.Forms.Button
        Me.btnIncAdd = New System.Windows.Forms.Button
        Me.lsvInc = New System.Windows.Forms.ListView
        Me.Income = New System.Windows.Forms.ColumnHeader
        Me.Rate = New System.Windows.Forms.ColumnHeader
        Me.Id = New System.Windows.Forms.ColumnHeader
        Me.tabTaxes = New System.Windows.Forms.TabPage
        Me.grpTax = New System.Windows.Forms.GroupBox
        Me.chkTaxLocal = New System.Windows.Forms.CheckBox
        Me.chkTaxState = New System.Windows.Forms.CheckBox
        Me.chkTaxFederal = New System.Windows.Forms.CheckBox
        Me.btnTaxDelete = New System.Windows.Forms.Button
        Me.btnTaxModify = New System.Windows.Forms.Button
        Me.btnTaxAdd = New System.Windows.Forms.Button
        Me.lsvTax = New System.Windows.Forms.ListView
        Me.colName = New System.Windows.Forms.ColumnHeader
        Me.colRate = New System.Windows.Forms.ColumnHeader
        Me.tabStatus = New System.Windows.Forms.TabPage
        Me.grpStatusState = New System.Windows.Forms.GroupBox
        Me.lblStatusStateFiling = New System.Windows.Forms.Label
        Me.cboStatusStateFiling = New System.Windows.Forms.ComboBox
        Me.lblStatusCurrentState = New System.Windows.Forms.Label
        Me.txtStatusExemptionsB = New System.Windows.Forms.TextBox
        Me.lblStatusExemptionsB = New System.Windows.Forms.Label
        Me.txtStatusExemptionsA = New System.Windows.Forms.TextBox
        Me.lblStatusExemptionsA = New System.Windows.Forms.Label
        Me.lblStatusState = New System.Windows.Forms.Label
        Me.cboStatusState = New System.Windows.Forms.ComboBox
        Me.grpStatusFederal = New System.Windows.Forms.GroupBox
        Me.lblStatusFedFiling = New System.Windows.Forms.Label
        Me.cboStatusFedFiling = New System.Windows.Forms.ComboBox
        Me.txtStatusFedExemptions = New System.Windows.Forms.TextBox
        Me.lblStatusFedExemptions = New System.Windows.Forms.Label
        Me.tabDeductions = New System.Windows.Forms.TabPage
        Me.btnDedDelete = New System.Windows.Forms.Button
        Me.btnDedModify = New System.Windows.Forms.Button
        Me.btnDedAdd = New System.Windows.Forms.Button
        Me.lsvDed = New System.Windows.Forms.ListView
        Me.colDeduction = New System.Windows.Forms.ColumnHeader
        Me.colDedRate = New System.Windows.Forms.ColumnHeader
        Me.tabLeave = New System.Windows.Forms.TabPage
        Me.btnLvDelete = New System.Windows.Forms.Button
        Me.btnLvModify = New System.Windows.Forms.Button
        Me.btnLvAdd = New System.Windows.Forms.Button
        Me.lsvLv = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader
        Me.tabDirectDeposit = New System.Windows.Forms.TabPage
        Me.rptDDDown = New RenbeTix.Controls.RepeatButton
        Me.rptDDUp = New RenbeTix.Controls.RepeatButton
        Me.btnDDDelete = New System.Windows.Forms.Button
        Me.btnDDModify = New System.Windows.Forms.Button
        Me.btnDDAdd = New System.Windows.Forms.Button
        Me.lsvDD = New System.Windows.Forms.ListView
        Me.colIndex = New System.Windows.Forms.ColumnHeader
        Me.colACH = New System.Windows.Forms.ColumnHeader
        Me.colAccount = New System.Windows.Forms.ColumnHeader
        Me.colAmount = New System.Windows.Forms.ColumnHeader
        Me.tabJobs = New System.Windows.Forms.TabPage
        Me.grpJobJX = New System.Windows.Forms.GroupBox
        Me.cboJobJ3 = New System.Windows.Forms.ComboBox
        Me.lblJobJ3 = New System.Windows.Forms.Label
        Me.cboJobJ2 = New System.Windows.Forms.ComboBox
        Me.lblJobJ2 = New System.Windows.Forms.Label
        Me.chkJob = New System.Windows.Forms.CheckBox
        Me.cboJobJ1 = New System.Windows.Forms.ComboBox
        Me.lblJobJ1 = New System.Windows.Forms.Label
        Me.grpJobDp = New System.Windows.Forms.GroupBox
        Me.cboJobDp = New System.Windows.Forms.ComboBox
        Me.lblJobDp = New System.Windows.Forms.Label
        Me.tabEducation = New System.Windows.Forms.TabPage
        Me.rptEdDown = New RenbeTix.Controls.RepeatButton
        Me.rptEdUp = New RenbeTix.Controls.RepeatButton
        Me.btnEdDelete = New System.Windows.Forms.Button
        Me.btnEdModify = New System.Windows.Forms.Button
        Me.btnEdAdd = New System.Windows.Forms.Button
        Me.lsvEd = New System.Windows.Forms.ListView
        Me.col0 = New System.Windows.Forms.ColumnHeader
        Me.col1 = New System.Windows.Forms.ColumnHeader
        Me.col2 = New System.Windows.Forms.ColumnHeader
        Me.tabCustom = New System.Windows.Forms.TabPage
        Me.inp7 = New RenbeTix.Controls.CustomInput
        Me.inp6 = New RenbeTix.Controls.CustomInput
        Me.inp5 = New RenbeTix.Controls.CustomInput
        Me.inp4 = New RenbeTix.Controls.CustomInput
        Me.inp3 = New RenbeTix.Controls.CustomInput
        Me.inp2 = New RenbeTix.Controls.CustomInput
        Me.inp0 = New RenbeTix.Controls.CustomInput
        Me.inp1 = New RenbeTix.Controls.CustomInput
        Me.lblCustom7 = New System.Windows.Forms.Label
        Me.lblCustom6 = New System.Windows.Forms.Label
        Me.lblCustom5 = New System.Windows.Forms.Label
        Me.lblCustom4 = New System.Windows.Forms.Label
        Me.lblCustom3 = New System.Windows.Forms.Label
        Me.lblCustom2 = New System.Windows.Forms.Label
        Me.lblCustom1 = New System.Windows.Forms.Label
        Me.lblCustom0 = New System.Windows.Forms.Label
        Me.tabRetire = New System.Windows.Forms.TabPage
        Me.dtpRetireEnrollment = New RenbeTix.Controls.DatePicker
        Me.dtpRetireEligible = New RenbeTix.Controls.DatePicker
        Me.lblRetireEnrollment = New System.Windows.Forms.Label
        Me.lblRetireEligible = New System.Windows.Forms.Label
        Me.txtRetireAccount = New System.Windows.Forms.TextBox
        Me.lblRetireAccount = New System.Windows.Forms.Label
        Me.tabNotes = New System.Windows.Forms.TabPage
        Me.btnNotesPrint = New System.Windows.Forms.Button
        Me.btnNotesNew = New System.Windows.Forms.Button
        Me.txtNotes = New System.Windows.Forms.TextBox
        Me.btnPrint = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.cboSuffix = New System.Windows.Forms.ComboBox
        Me.grpGroups = New System.Windows.Forms.GroupBox
        Me.chkGroupD = New System.Windows.Forms.CheckBox
        Me.chkGroupB = New System.Windows.Forms.CheckBox
        Me.chkGroupF = New System.Windows.Forms.CheckBox
        Me.chkGroupH = New System.Windows.Forms.CheckBox
        Me.chkGroupE = New System.Windows.Forms.CheckBox
        Me.chkGroupA = New System.Windows.Forms.CheckBox
        Me.chkGroupC = New System.Windows.Forms.CheckBox
        Me.chkGroupG = New System.Windows.Forms.CheckBox
        Me.chkDefaultEm = New System.Windows.Forms.CheckBox
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader5 = New System.Windows.Forms.ColumnHeader
        Me.chkSuffix = New System.Windows.Forms.CheckBox
        Me.tbs.SuspendLayout()
        Me.tabAddress.SuspendLayout()
        Me.tabPersonal.SuspendLayout()
        Me.tabEmployment.SuspendLayout()
        Me.grpEmploy.SuspendLayout()
        Me.tabPay.SuspendLayout()
        Me.tabIncomes.SuspendLayout()
        Me.tabTaxes.SuspendLayout()
        Me.grpTax.SuspendLayout()
        Me.tabStatus.SuspendLayout()
        Me.grpStatusState.SuspendLayout()
        Me.grpStatusFederal.SuspendLayout()
        Me.tabDeductions.SuspendLayout()
        Me.tabLeave.SuspendLayout()
        Me.tabDirectDeposit.SuspendLayout()
        Me.tabJobs.SuspendLayout()
        Me.grpJobJX.SuspendLayout()
        Me.grpJobDp.SuspendLayout()
        Me.tabEducation.SuspendLayout()
        Me.tabCustom.SuspendLayout()
        Me.tabRetire.SuspendLayout()
        Me.tabNotes.SuspendLayout()
        Me.grpGroups.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtLastName
        '
        Me.txtLastName.Location = New System.Drawing.Point(108, 88)
        Me.txtLastName.MaxLength = 20
        Me.txtLastName.Name = "txtLastName"
        Me.txtLastName.Size = New System.Drawing.Size(132, 20)
        Me.txtLastName.TabIndex = 7
        Me.txtLastName.Text = ""
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(572, 16)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 19
        Me.btnOK.Text = "OK"
        '
        'lblLastName
        '
        Me.lblLastName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblLastName.Location = New System.Drawing.Point(24, 92)
        Me.lblLastName.Name = "lblLastName"
        Me.lblLastName.Size = New System.Drawing.Size(80, 16)
        Me.lblLastName.TabIndex = 6
        Me.lblLastName.Text = "Last Name:"
        '
        'lblFirstName
        '
        Me.lblFirstName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblFirstName.Location = New System.Drawing.Point(24, 44)
        Me.lblFirstName.Name = "lblFirstName"
        Me.lblFirstName.Size = New System.Drawing.Size(80, 16)
        Me.lblFirstName.TabIndex = 2
        Me.lblFirstName.Text = "First Name:"
        '
        'txtFirstName
        '
        Me.txtFirstName.Location = New System.Drawing.Point(108, 40)
        Me.txtFirstName.MaxLength = 20
        Me.txtFirstName.Name = "txtFirstName"
        Me.txtFirstName.Size = New System.Drawing.Size(132, 20)
        Me.txtFirstName.TabIndex = 3
        Me.txtFirstName.Text = ""
        '
        'lblMiddleName
        '
        Me.lblMiddleName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblMiddleName.Location = New System.Drawing.Point(24, 68)
        Me.lblMiddleName.Name = "lblMiddleName"
        Me.lblMiddleName.Size = New System.Drawing.Size(80, 16)
        Me.lblMiddleName.TabIndex = 4
        Me.lblMiddleName.Text = "Middle Name:"
        '
        'txtMiddleName
        '
        Me.txtMiddleName.Location = New System.Drawing.Point(108, 64)
        Me.txtMiddleName.MaxLength = 20
        Me.txtMiddleName.Name = "txtMiddleName"
        Me.txtMiddleName.Size = New System.Drawing.Size(132, 20)
        Me.txtMiddleName.TabIndex = 5
        Me.txtMiddleName.Text = ""
        '
        'lblPrefix
        '
        Me.lblPrefix.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPrefix.Location = New System.Drawing.Point(24, 20)
        Me.lblPrefix.Name = "lblPrefix"
        Me.lblPrefix.Size = New System.Drawing.Size(80, 16)
        Me.lblPrefix.TabIndex = 0
        Me.lblPrefix.Text = "Title:"
        '
        'lblSuffix
        '
        Me.lblSuffix.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSuffix.Location = New System.Drawing.Point(24, 116)
        Me.lblSuffix.Name = "lblSuffix"
        Me.lblSuffix.Size = New System.Drawing.Size(80, 16)
        Me.lblSuffix.TabIndex = 8
        Me.lblSuffix.Text = "Suffix:"
        '
        'lblEmNumber
        '
        Me.lblEmNumber.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblEmNumber.Location = New System.Drawing.Point(268, 20)
        Me.lblEmNumber.Name = "lblEmNumber"
        Me.lblEmNumber.Size = New System.Drawing.Size(128, 16)
        Me.lblEmNumber.TabIndex = 11
        Me.lblEmNumber.Text = "Employee Number:"
        '
        'txtEmNumber
        '
        Me.txtEmNumber.Location = New System.Drawing.Point(400, 16)
        Me.txtEmNumber.MaxLength = 10
        Me.txtEmNumber.Name = "txtEmNumber"
        Me.txtEmNumber.Size = New System.Drawing.Size(104, 20)
        Me.txtEmNumber.TabIndex = 12
        Me.txtEmNumber.Text = ""
        '
        'lblSSAN
        '
        Me.lblSSAN.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSSAN.Location = New System.Drawing.Point(268, 44)
        Me.lblSSAN.Name = "lblSSAN"
        Me.lblSSAN.Size = New System.Drawing.Size(128, 16)
        Me.lblSSAN.TabIndex = 13
        Me.lblSSAN.Text = "Social Security Number:"
        '
        'txtSSAN
        '
        Me.txtSSAN.Location = New System.Drawing.Point(400, 40)
        Me.txtSSAN.MaxLength = 11
        Me.txtSSAN.Name = "txtSSAN"
        Me.txtSSAN.Size = New System.Drawing.Size(104, 20)
        Me.txtSSAN.TabIndex = 14
        Me.txtSSAN.Text = ""
        '
        'lblStatus
        '
        Me.lblStatus.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblStatus.Location = New System.Drawing.Point(268, 68)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(128, 16)
        Me.lblStatus.TabIndex = 15
        Me.lblStatus.Text = "Status:"
        '
        'cboStatus
        '
        Me.cboStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStatus.Items.AddRange(New Object() {"Active", "Inactive", "Archived"})
        Me.cboStatus.Location = New System.Drawing.Point(400, 64)
        Me.cboStatus.Name = "cboStatus"
        Me.cboStatus.Size = New System.Drawing.Size(104, 21)
        Me.cboStatus.TabIndex = 16
        '
        'btnCancel
        '
        Me.btnCancel.CausesValidation = False
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(572, 48)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 20
        Me.btnCancel.Text = "Cancel"
        '
        'cboPrefix
        '
        Me.cboPrefix.Items.AddRange(New Object() {"Dr", "Miss", "Mr", "Mrs", "Ms", "Prof"})
        Me.cboPrefix.Location = New System.Drawing.Point(108, 16)
        Me.cboPrefix.MaxLength = 5
        Me.cboPrefix.Name = "cboPrefix"
        Me.cboPrefix.Size = New System.Drawing.Size(64, 21)
        Me.cboPrefix.Sorted = True
        Me.cboPrefix.TabIndex = 1
        '
        'tbs
        '
        Me.tbs.Controls.Add(Me.tabAddress)
        Me.tbs.Controls.Add(Me.tabPersonal)
        Me.tbs.Controls.Add(Me.tabEmployment)
        Me.tbs.Controls.Add(Me.tabPay)
        Me.tbs.Controls.Add(Me.tabIncomes)
        Me.tbs.Controls.Add(Me.tabTaxes)
        Me.tbs.Controls.Add(Me.tabStatus)
        Me.tbs.Controls.Add(Me.tabDeductions)
        Me.tbs.Controls.Add(Me.tabLeave)
        Me.tbs.Controls.Add(Me.tabDirectDeposit)
        Me.tbs.Controls.Add(Me.tabJobs)
        Me.tbs.Controls.Add(Me.tabEducation)
        Me.tbs.Controls.Add(Me.tabCustom)
        Me.tbs.Controls.Add(Me.tabRetire)
        Me.tbs.Controls.Add(Me.tabNotes)
        Me.tbs.Location = New System.Drawing.Point(24, 148)
        Me.tbs.Multiline = True
        Me.tbs.Name = "tbs"
        Me.tbs.SelectedIndex = 0
        Me.tbs.Size = New System.Drawing.Size(532, 256)
        Me.tbs.SizeMode = System.Windows.Forms.TabSizeMode.FillToRight
        Me.tbs.TabIndex = 18
        '
        'tabAddress
        '
        Me.tabAddress.BackColor = System.Drawing.SystemColors.Control
        Me.tabAddress.Controls.Add(Me.btnAddressAdvanced)
        Me.tabAddress.Controls.Add(Me.txtAddressCity)
        Me.tabAddress.Controls.Add(Me.txtAddressStreet2)
        Me.tabAddress.Controls.Add(Me.txtAddressStreet1)
        Me.tabAddress.Controls.Add(Me.txtAddressPostalCode)
        Me.tabAddress.Controls.Add(Me.lblAddressPostalCode)
        Me.tabAddress.Controls.Add(Me.usrAddressState)
        Me.tabAddress.Controls.Add(Me.lblAddressState)
        Me.tabAddress.Controls.Add(Me.lblAddressCity)
        Me.tabAddress.Controls.Add(Me.lblAddressStreet2)
        Me.tabAddress.Controls.Add(Me.lblAddressStreet1)
        Me.tabAddress.Location = New System.Drawing.Point(4, 40)
        Me.tabAddress.Name = "tabAddress"
        Me.tabAddress.Size = New System.Drawing.Size(524, 212)
        Me.tabAddress.TabIndex = 0
        Me.tabAddress.Text = "Address"
        '
        'btnAddressAdvanced
        '
        Me.btnAddressAdvanced.DialogResult = System.Windows.Forms.DialogResult.None
        Me.btnAddressAdvanced.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnAddressAdvanced.Location = New System.Drawing.Point(400, 164)
        Me.btnAddressAdvanced.Name = "btnAddressAdvanced"
        Me.btnAddressAdvanced.Size = New System.Drawing.Size(96, 24)
        Me.btnAddressAdvanced.TabIndex = 10
        Me.btnAddressAdvanced.TabStop = False
        Me.btnAddressAdvanced.Text = "&Advanced..."
        '
        'txtAddressCity
        '
        Me.txtAddressCity.Location = New System.Drawing.Point(120, 72)
        Me.txtAddressCity.MaxLength = 20
        Me.txtAddressCity.Name = "txtAddressCity"
        Me.txtAddressCity.Size = New System.Drawing.Size(204, 20)
        Me.txtAddressCity.TabIndex = 5
        Me.txtAddressCity.Text = ""
        '
        'txtAddressStreet2
        '
        Me.txtAddressStreet2.Location = New System.Drawing.Point(120, 44)
        Me.txtAddressStreet2.MaxLength = 30
        Me.txtAddressStreet2.Name = "txtAddressStreet2"
        Me.txtAddressStreet2.Size = New System.Drawing.Size(348, 20)
        Me.txtAddressStreet2.TabIndex = 3
        Me.txtAddressStreet2.Text = ""
        '
        'txtAddressStreet1
        '
        Me.txtAddressStreet1.Location = New System.Drawing.Point(120, 16)
        Me.txtAddressStreet1.MaxLength = 30
        Me.txtAddressStreet1.Name = "txtAddressStreet1"
        Me.txtAddressStreet1.Size = New System.Drawing.Size(348, 20)
        Me.txtAddressStreet1.TabIndex = 1
        Me.txtAddressStreet1.Text = ""
        '
        'txtAddressPostalCode
        '
        Me.txtAddressPostalCode.Location = New System.Drawing.Point(120, 128)
        Me.txtAddressPostalCode.MaxLength = 10
        Me.txtAddressPostalCode.Name = "txtAddressPostalCode"
        Me.txtAddressPostalCode.Size = New System.Drawing.Size(97, 20)
        Me.txtAddressPostalCode.TabIndex = 9
        Me.txtAddressPostalCode.Text = ""
        '
        'lblAddressPostalCode
        '
        Me.lblAddressPostalCode.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblAddressPostalCode.Location = New System.Drawing.Point(32, 132)
        Me.lblAddressPostalCode.Name = "lblAddressPostalCode"
        Me.lblAddressPostalCode.Size = New System.Drawing.Size(84, 16)
        Me.lblAddressPostalCode.TabIndex = 8
        Me.lblAddressPostalCode.Text = "Postal Code:"
        '
        'usrAddressState
        '
        Me.usrAddressState.Location = New System.Drawing.Point(120, 100)
        Me.usrAddressState.Name = "usrAddressState"
        Me.usrAddressState.Size = New System.Drawing.Size(56, 24)
        Me.usrAddressState.Style = RenbeTix.Support.cEnumB.StateSet.standard
        Me.usrAddressState.TabIndex = 7
        '
        'lblAddressState
        '
        Me.lblAddressState.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblAddressState.Location = New System.Drawing.Point(32, 104)
        Me.lblAddressState.Name = "lblAddressState"
        Me.lblAddressState.Size = New System.Drawing.Size(84, 16)
        Me.lblAddressState.TabIndex = 6
        Me.lblAddressState.Text = "State/Province:"
        '
        'lblAddressCity
        '
        Me.lblAddressCity.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblAddressCity.Location = New System.Drawing.Point(32, 76)
        Me.lblAddressCity.Name = "lblAddressCity"
        Me.lblAddressCity.Size = New System.Drawing.Size(84, 16)
        Me.lblAddressCity.TabIndex = 4
        Me.lblAddressCity.Text = "City:"
        '
        'lblAddressStreet2
        '
        Me.lblAddressStreet2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblAddressStreet2.Location = New System.Drawing.Point(32, 48)
        Me.lblAddressStreet2.Name = "lblAddressStreet2"
        Me.lblAddressStreet2.Size = New System.Drawing.Size(84, 16)
        Me.lblAddressStreet2.TabIndex = 2
        Me.lblAddressStreet2.Text = "Address:"
        '
        'lblAddressStreet1
        '
        Me.lblAddressStreet1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblAddressStreet1.Location = New System.Drawing.Point(32, 20)
        Me.lblAddressStreet1.Name = "lblAddressStreet1"
        Me.lblAddressStreet1.Size = New System.Drawing.Size(84, 16)
        Me.lblAddressStreet1.TabIndex = 0
        Me.lblAddressStreet1.Text = "Address:"
        '
        'tabPersonal
        '
        Me.tabPersonal.Controls.Add(Me.txtPersonalMobilePhone)
        Me.tabPersonal.Controls.Add(Me.lblPersonalMobilePhone)
        Me.tabPersonal.Controls.Add(Me.txtPersonalRace)
        Me.tabPersonal.Controls.Add(Me.lblPersonalRace)
        Me.tabPersonal.Controls.Add(Me.dtpPersonalDateOfBirth)
        Me.tabPersonal.Controls.Add(Me.lblPersonalDateOfBirth)
        Me.tabPersonal.Controls.Add(Me.rdoPersonalSexFemale)
        Me.tabPersonal.Controls.Add(Me.rdoPersonalSexMale)
        Me.tabPersonal.Controls.Add(Me.lblPersonalSex)
        Me.tabPersonal.Controls.Add(Me.txtPersonalEmailAddress)
        Me.tabPersonal.Controls.Add(Me.lblPersonalEmailAddress)
        Me.tabPersonal.Controls.Add(Me.txtPersonalContactName)
        Me.tabPersonal.Controls.Add(Me.lblPersonalContactName)
        Me.tabPersonal.Controls.Add(Me.txtPersonalEmergencyPhone)
        Me.tabPersonal.Controls.Add(Me.lblPersonalEmergencyPhone)
        Me.tabPersonal.Controls.Add(Me.txtPersonalSpouseName)
        Me.tabPersonal.Controls.Add(Me.lblPersonalSpouseName)
        Me.tabPersonal.Controls.Add(Me.txtPersonalHomePhone)
        Me.tabPersonal.Controls.Add(Me.lblPersonalHomePhone)
        Me.tabPersonal.Location = New System.Drawing.Point(4, 40)
        Me.tabPersonal.Name = "tabPersonal"
        Me.tabPersonal.Size = New System.Drawing.Size(524, 212)
        Me.tabPersonal.TabIndex = 11
        Me.tabPersonal.Text = "Personal Data"
        '
        'txtPersonalMobilePhone
        '
        Me.txtPersonalMobilePhone.Location = New System.Drawing.Point(148, 76)
        Me.txtPersonalMobilePhone.MaxLength = 15
        Me.txtPersonalMobilePhone.Name = "txtPersonalMobilePhone"
        Me.txtPersonalMobilePhone.Size = New System.Drawing.Size(116, 20)
        Me.txtPersonalMobilePhone.TabIndex = 5
        Me.txtPersonalMobilePhone.Text = ""
        '
        'lblPersonalMobilePhone
        '
        Me.lblPersonalMobilePhone.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPersonalMobilePhone.Location = New System.Drawing.Point(20, 80)
        Me.lblPersonalMobilePhone.Name = "lblPersonalMobilePhone"
        Me.lblPersonalMobilePhone.Size = New System.Drawing.Size(124, 16)
        Me.lblPersonalMobilePhone.TabIndex = 4
        Me.lblPersonalMobilePhone.Text = "Mobile Telephone:"
        '
        'txtPersonalRace
        '
        Me.txtPersonalRace.Location = New System.Drawing.Point(380, 48)
        Me.txtPersonalRace.MaxLength = 15
        Me.txtPersonalRace.Name = "txtPersonalRace"
        Me.txtPersonalRace.Size = New System.Drawing.Size(116, 20)
        Me.txtPersonalRace.TabIndex = 14
        Me.txtPersonalRace.Text = ""
        '
        'lblPersonalRace
        '
        Me.lblPersonalRace.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPersonalRace.Location = New System.Drawing.Point(288, 52)
        Me.lblPersonalRace.Name = "lblPersonalRace"
        Me.lblPersonalRace.Size = New System.Drawing.Size(88, 16)
        Me.lblPersonalRace.TabIndex = 13
        Me.lblPersonalRace.Text = "Race:"
        '
        'dtpPersonalDateOfBirth
        '
        Me.dtpPersonalDateOfBirth.Location = New System.Drawing.Point(148, 20)
        Me.dtpPersonalDateOfBirth.Name = "dtpPersonalDateOfBirth"
        Me.dtpPersonalDateOfBirth.Size = New System.Drawing.Size(116, 20)
        Me.dtpPersonalDateOfBirth.TabIndex = 1
        Me.dtpPersonalDateOfBirth.Value = New Date(1753, 1, 1, 0, 0, 0, 0)
        '
        'lblPersonalDateOfBirth
        '
        Me.lblPersonalDateOfBirth.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPersonalDateOfBirth.Location = New System.Drawing.Point(20, 24)
        Me.lblPersonalDateOfBirth.Name = "lblPersonalDateOfBirth"
        Me.lblPersonalDateOfBirth.Size = New System.Drawing.Size(124, 16)
        Me.lblPersonalDateOfBirth.TabIndex = 0
        Me.lblPersonalDateOfBirth.Text = "Date of Birth:"
        '
        'rdoPersonalSexFemale
        '
        Me.rdoPersonalSexFemale.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoPersonalSexFemale.Location = New System.Drawing.Point(436, 24)
        Me.rdoPersonalSexFemale.Name = "rdoPersonalSexFemale"
        Me.rdoPersonalSexFemale.Size = New System.Drawing.Size(60, 16)
        Me.rdoPersonalSexFemale.TabIndex = 12
        Me.rdoPersonalSexFemale.TabStop = True
        Me.rdoPersonalSexFemale.Text = "Female"
        '
        'rdoPersonalSexMale
        '
        Me.rdoPersonalSexMale.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoPersonalSexMale.Location = New System.Drawing.Point(380, 24)
        Me.rdoPersonalSexMale.Name = "rdoPersonalSexMale"
        Me.rdoPersonalSexMale.Size = New System.Drawing.Size(48, 16)
        Me.rdoPersonalSexMale.TabIndex = 11
        Me.rdoPersonalSexMale.TabStop = True
        Me.rdoPersonalSexMale.Text = "Male"
        '
        'lblPersonalSex
        '
        Me.lblPersonalSex.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPersonalSex.Location = New System.Drawing.Point(288, 24)
        Me.lblPersonalSex.Name = "lblPersonalSex"
        Me.lblPersonalSex.Size = New System.Drawing.Size(88, 16)
        Me.lblPersonalSex.TabIndex = 10
        Me.lblPersonalSex.Text = "Sex:"
        '
        'txtPersonalEmailAddress
        '
        Me.txtPersonalEmailAddress.Location = New System.Drawing.Point(148, 132)
        Me.txtPersonalEmailAddress.MaxLength = 50
        Me.txtPersonalEmailAddress.Name = "txtPersonalEmailAddress"
        Me.txtPersonalEmailAddress.Size = New System.Drawing.Size(348, 20)
        Me.txtPersonalEmailAddress.TabIndex = 9
        Me.txtPersonalEmailAddress.Text = ""
        '
        'lblPersonalEmailAddress
        '
        Me.lblPersonalEmailAddress.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPersonalEmailAddress.Location = New System.Drawing.Point(20, 136)
        Me.lblPersonalEmailAddress.Name = "lblPersonalEmailAddress"
        Me.lblPersonalEmailAddress.Size = New System.Drawing.Size(124, 16)
        Me.lblPersonalEmailAddress.TabIndex = 8
        Me.lblPersonalEmailAddress.Text = "Email Address:"
        '
        'txtPersonalContactName
        '
        Me.txtPersonalContactName.Location = New System.Drawing.Point(380, 104)
        Me.txtPersonalContactName.MaxLength = 20
        Me.txtPersonalContactName.Name = "txtPersonalContactName"
        Me.txtPersonalContactName.Size = New System.Drawing.Size(116, 20)
        Me.txtPersonalContactName.TabIndex = 18
        Me.txtPersonalContactName.Text = ""
        '
        'lblPersonalContactName
        '
        Me.lblPersonalContactName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPersonalContactName.Location = New System.Drawing.Point(288, 108)
        Me.lblPersonalContactName.Name = "lblPersonalContactName"
        Me.lblPersonalContactName.Size = New System.Drawing.Size(88, 16)
        Me.lblPersonalContactName.TabIndex = 17
        Me.lblPersonalContactName.Text = "Contact Name:"
        '
        'txtPersonalEmergencyPhone
        '
        Me.txtPersonalEmergencyPhone.Location = New System.Drawing.Point(148, 104)
        Me.txtPersonalEmergencyPhone.MaxLength = 15
        Me.txtPersonalEmergencyPhone.Name = "txtPersonalEmergencyPhone"
        Me.txtPersonalEmergencyPhone.Size = New System.Drawing.Size(116, 20)
        Me.txtPersonalEmergencyPhone.TabIndex = 7
        Me.txtPersonalEmergencyPhone.Text = ""
        '
        'lblPersonalEmergencyPhone
        '
        Me.lblPersonalEmergencyPhone.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPersonalEmergencyPhone.Location = New System.Drawing.Point(20, 108)
        Me.lblPersonalEmergencyPhone.Name = "lblPersonalEmergencyPhone"
        Me.lblPersonalEmergencyPhone.Size = New System.Drawing.Size(124, 16)
        Me.lblPersonalEmergencyPhone.TabIndex = 6
        Me.lblPersonalEmergencyPhone.Text = "Emergency Telephone:"
        '
        'txtPersonalSpouseName
        '
        Me.txtPersonalSpouseName.Location = New System.Drawing.Point(380, 76)
        Me.txtPersonalSpouseName.MaxLength = 20
        Me.txtPersonalSpouseName.Name = "txtPersonalSpouseName"
        Me.txtPersonalSpouseName.Size = New System.Drawing.Size(116, 20)
        Me.txtPersonalSpouseName.TabIndex = 16
        Me.txtPersonalSpouseName.Text = ""
        '
        'lblPersonalSpouseName
        '
        Me.lblPersonalSpouseName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPersonalSpouseName.Location = New System.Drawing.Point(288, 80)
        Me.lblPersonalSpouseName.Name = "lblPersonalSpouseName"
        Me.lblPersonalSpouseName.Size = New System.Drawing.Size(88, 16)
        Me.lblPersonalSpouseName.TabIndex = 15
        Me.lblPersonalSpouseName.Text = "Spouse's Name:"
        '
        'txtPersonalHomePhone
        '
        Me.txtPersonalHomePhone.Location = New System.Drawing.Point(148, 48)
        Me.txtPersonalHomePhone.MaxLength = 15
        Me.txtPersonalHomePhone.Name = "txtPersonalHomePhone"
        Me.txtPersonalHomePhone.Size = New System.Drawing.Size(116, 20)
        Me.txtPersonalHomePhone.TabIndex = 3
        Me.txtPersonalHomePhone.Text = ""
        '
        'lblPersonalHomePhone
        '
        Me.lblPersonalHomePhone.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPersonalHomePhone.Location = New System.Drawing.Point(20, 52)
        Me.lblPersonalHomePhone.Name = "lblPersonalHomePhone"
        Me.lblPersonalHomePhone.Size = New System.Drawing.Size(124, 16)
        Me.lblPersonalHomePhone.TabIndex = 2
        Me.lblPersonalHomePhone.Text = "Home Telephone:"
        '
        'tabEmployment
        '
        Me.tabEmployment.Controls.Add(Me.chkEmploySeasonal)
        Me.tabEmployment.Controls.Add(Me.chkEmployFamily)
        Me.tabEmployment.Controls.Add(Me.lblEmployMonthly)
        Me.tabEmployment.Controls.Add(Me.lnkEmployMonthly)
        Me.tabEmployment.Controls.Add(Me.chkEmployOfficer)
        Me.tabEmployment.Controls.Add(Me.dtpEmployRehired)
        Me.tabEmployment.Controls.Add(Me.lblEmployRehired)
        Me.tabEmployment.Controls.Add(Me.chkEmployStatutory)
        Me.tabEmployment.Controls.Add(Me.dtpEmployEval)
        Me.tabEmployment.Controls.Add(Me.dtpEmployRaise)
        Me.tabEmployment.Controls.Add(Me.dtpEmployHired)
        Me.tabEmployment.Controls.Add(Me.lblEmployEval)
        Me.tabEmployment.Controls.Add(Me.grpEmploy)
        Me.tabEmployment.Controls.Add(Me.lblEmployRaise)
        Me.tabEmployment.Controls.Add(Me.lblEmployHired)
        Me.tabEmployment.Controls.Add(Me.txtEmployBadge)
        Me.tabEmployment.Controls.Add(Me.lblEmployBadge)
        Me.tabEmployment.Controls.Add(Me.txtEmployJobTitle)
        Me.tabEmployment.Controls.Add(Me.lblEmployJobTitle)
        Me.tabEmployment.Location = New System.Drawing.Point(4, 40)
        Me.tabEmployment.Name = "tabEmployment"
        Me.tabEmployment.Size = New System.Drawing.Size(524, 212)
        Me.tabEmployment.TabIndex = 1
        Me.tabEmployment.Text = "Employment"
        '
        'chkEmploySeasonal
        '
        Me.chkEmploySeasonal.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkEmploySeasonal.Location = New System.Drawing.Point(164, 64)
        Me.chkEmploySeasonal.Name = "chkEmploySeasonal"
        Me.chkEmploySeasonal.Size = New System.Drawing.Size(124, 16)
        Me.chkEmploySeasonal.TabIndex = 6
        Me.chkEmploySeasonal.Text = "Seasonal employee."
        '
        'chkEmployFamily
        '
        Me.chkEmployFamily.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkEmployFamily.Location = New System.Drawing.Point(164, 84)
        Me.chkEmployFamily.Name = "chkEmployFamily"
        Me.chkEmployFamily.Size = New System.Drawing.Size(124, 16)
        Me.chkEmployFamily.TabIndex = 7
        Me.chkEmployFamily.Text = "Family member."
        '
        'lblEmployMonthly
        '
        Me.lblEmployMonthly.Location = New System.Drawing.Point(162, 109)
        Me.lblEmployMonthly.Name = "lblEmployMonthly"
        Me.lblEmployMonthly.Size = New System.Drawing.Size(76, 12)
        Me.lblEmployMonthly.TabIndex = 9
        Me.lblEmployMonthly.Text = "Auto"
        '
        'lnkEmployMonthly
        '
        Me.lnkEmployMonthly.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lnkEmployMonthly.Location = New System.Drawing.Point(20, 108)
        Me.lnkEmployMonthly.Name = "lnkEmployMonthly"
        Me.lnkEmployMonthly.Size = New System.Drawing.Size(152, 16)
        Me.lnkEmployMonthly.TabIndex = 8
        Me.lnkEmployMonthly.TabStop = True
        Me.lnkEmployMonthly.Text = "Monthly Employment Status:"
        '
        'chkEmployOfficer
        '
        Me.chkEmployOfficer.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkEmployOfficer.Location = New System.Drawing.Point(20, 84)
        Me.chkEmployOfficer.Name = "chkEmployOfficer"
        Me.chkEmployOfficer.Size = New System.Drawing.Size(116, 16)
        Me.chkEmployOfficer.TabIndex = 5
        Me.chkEmployOfficer.Text = "Corporate officer."
        '
        'dtpEmployRehired
        '
        Me.dtpEmployRehired.Location = New System.Drawing.Point(392, 40)
        Me.dtpEmployRehired.Name = "dtpEmployRehired"
        Me.dtpEmployRehired.Size = New System.Drawing.Size(116, 20)
        Me.dtpEmployRehired.TabIndex = 13
        Me.dtpEmployRehired.Value = New Date(1753, 1, 1, 0, 0, 0, 0)
        '
        'lblEmployRehired
        '
        Me.lblEmployRehired.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblEmployRehired.Location = New System.Drawing.Point(320, 44)
        Me.lblEmployRehired.Name = "lblEmployRehired"
        Me.lblEmployRehired.Size = New System.Drawing.Size(68, 16)
        Me.lblEmployRehired.TabIndex = 12
        Me.lblEmployRehired.Text = "Date Rehired:"
        '
        'chkEmployStatutory
        '
        Me.chkEmployStatutory.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkEmployStatutory.Location = New System.Drawing.Point(20, 64)
        Me.chkEmployStatutory.Name = "chkEmployStatutory"
        Me.chkEmployStatutory.Size = New System.Drawing.Size(116, 16)
        Me.chkEmployStatutory.TabIndex = 4
        Me.chkEmployStatutory.Text = "Statutory employee."
        '
        'dtpEmployEval
        '
        Me.dtpEmployEval.Location = New System.Drawing.Point(392, 96)
        Me.dtpEmployEval.Name = "dtpEmployEval"
        Me.dtpEmployEval.Size = New System.Drawing.Size(116, 20)
        Me.dtpEmployEval.TabIndex = 17
        Me.dtpEmployEval.Value = New Date(1753, 1, 1, 0, 0, 0, 0)
        '
        'dtpEmployRaise
        '
        Me.dtpEmployRaise.Location = New System.Drawing.Point(392, 68)
        Me.dtpEmployRaise.Name = "dtpEmployRaise"
        Me.dtpEmployRaise.Size = New System.Drawing.Size(116, 20)
        Me.dtpEmployRaise.TabIndex = 15
        Me.dtpEmployRaise.Value = New Date(1753, 1, 1, 0, 0, 0, 0)
        '
        'dtpEmployHired
        '
        Me.dtpEmployHired.Location = New System.Drawing.Point(392, 12)
        Me.dtpEmployHired.Name = "dtpEmployHired"
        Me.dtpEmployHired.Size = New System.Drawing.Size(116, 20)
        Me.dtpEmployHired.TabIndex = 11
        Me.dtpEmployHired.Value = New Date(1753, 1, 1, 0, 0, 0, 0)
        '
        'lblEmployEval
        '
        Me.lblEmployEval.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblEmployEval.Location = New System.Drawing.Point(320, 100)
        Me.lblEmployEval.Name = "lblEmployEval"
        Me.lblEmployEval.Size = New System.Drawing.Size(68, 16)
        Me.lblEmployEval.TabIndex = 16
        Me.lblEmployEval.Text = "Evaluation:"
        '
        'grpEmploy
        '
        Me.grpEmploy.Controls.Add(Me.txtEmployTerminationReason)
        Me.grpEmploy.Controls.Add(Me.lblEmployTerminationReason)
        Me.grpEmploy.Controls.Add(Me.lblEmployTerminated)
        Me.grpEmploy.Controls.Add(Me.chkEmployTerminated)
        Me.grpEmploy.Controls.Add(Me.dtpEmployTerminated)
        Me.grpEmploy.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpEmploy.Location = New System.Drawing.Point(16, 130)
        Me.grpEmploy.Name = "grpEmploy"
        Me.grpEmploy.Size = New System.Drawing.Size(492, 72)
        Me.grpEmploy.TabIndex = 18
        Me.grpEmploy.TabStop = False
        Me.grpEmploy.Text = "Termination"
        '
        'txtEmployTerminationReason
        '
        Me.txtEmployTerminationReason.Enabled = False
        Me.txtEmployTerminationReason.Location = New System.Drawing.Point(300, 40)
        Me.txtEmployTerminationReason.MaxLength = 30
        Me.txtEmployTerminationReason.Name = "txtEmployTerminationReason"
        Me.txtEmployTerminationReason.Size = New System.Drawing.Size(176, 20)
        Me.txtEmployTerminationReason.TabIndex = 4
        Me.txtEmployTerminationReason.Text = ""
        '
        'lblEmployTerminationReason
        '
        Me.lblEmployTerminationReason.Enabled = False
        Me.lblEmployTerminationReason.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblEmployTerminationReason.Location = New System.Drawing.Point(240, 44)
        Me.lblEmployTerminationReason.Name = "lblEmployTerminationReason"
        Me.lblEmployTerminationReason.Size = New System.Drawing.Size(56, 16)
        Me.lblEmployTerminationReason.TabIndex = 3
        Me.lblEmployTerminationReason.Text = "Reason:"
        '
        'lblEmployTerminated
        '
        Me.lblEmployTerminated.Enabled = False
        Me.lblEmployTerminated.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblEmployTerminated.Location = New System.Drawing.Point(12, 44)
        Me.lblEmployTerminated.Name = "lblEmployTerminated"
        Me.lblEmployTerminated.Size = New System.Drawing.Size(92, 16)
        Me.lblEmployTerminated.TabIndex = 1
        Me.lblEmployTerminated.Text = "Date Terminated:"
        '
        'chkEmployTerminated
        '
        Me.chkEmployTerminated.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkEmployTerminated.Location = New System.Drawing.Point(12, 20)
        Me.chkEmployTerminated.Name = "chkEmployTerminated"
        Me.chkEmployTerminated.Size = New System.Drawing.Size(212, 16)
        Me.chkEmployTerminated.TabIndex = 0
        Me.chkEmployTerminated.Text = "This employee has been terminated."
        '
        'dtpEmployTerminated
        '
        Me.dtpEmployTerminated.Enabled = False
        Me.dtpEmployTerminated.Location = New System.Drawing.Point(108, 40)
        Me.dtpEmployTerminated.Name = "dtpEmployTerminated"
        Me.dtpEmployTerminated.Size = New System.Drawing.Size(116, 20)
        Me.dtpEmployTerminated.TabIndex = 2
        Me.dtpEmployTerminated.Value = New Date(1753, 1, 1, 0, 0, 0, 0)
        '
        'lblEmployRaise
        '
        Me.lblEmployRaise.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblEmployRaise.Location = New System.Drawing.Point(320, 72)
        Me.lblEmployRaise.Name = "lblEmployRaise"
        Me.lblEmployRaise.Size = New System.Drawing.Size(68, 16)
        Me.lblEmployRaise.TabIndex = 14
        Me.lblEmployRaise.Text = "Last Raise:"
        '
        'lblEmployHired
        '
        Me.lblEmployHired.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblEmployHired.Location = New System.Drawing.Point(320, 16)
        Me.lblEmployHired.Name = "lblEmployHired"
        Me.lblEmployHired.Size = New System.Drawing.Size(68, 16)
        Me.lblEmployHired.TabIndex = 10
        Me.lblEmployHired.Text = "Date Hired:"
        '
        'txtEmployBadge
        '
        Me.txtEmployBadge.Location = New System.Drawing.Point(108, 36)
        Me.txtEmployBadge.MaxLength = 10
        Me.txtEmployBadge.Name = "txtEmployBadge"
        Me.txtEmployBadge.Size = New System.Drawing.Size(68, 20)
        Me.txtEmployBadge.TabIndex = 3
        Me.txtEmployBadge.Text = ""
        '
        'lblEmployBadge
        '
        Me.lblEmployBadge.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblEmployBadge.Location = New System.Drawing.Point(20, 40)
        Me.lblEmployBadge.Name = "lblEmployBadge"
        Me.lblEmployBadge.Size = New System.Drawing.Size(84, 16)
        Me.lblEmployBadge.TabIndex = 2
        Me.lblEmployBadge.Text = "Badge Number:"
        '
        'txtEmployJobTitle
        '
        Me.txtEmployJobTitle.Location = New System.Drawing.Point(108, 12)
        Me.txtEmployJobTitle.MaxLength = 30
        Me.txtEmployJobTitle.Name = "txtEmployJobTitle"
        Me.txtEmployJobTitle.Size = New System.Drawing.Size(200, 20)
        Me.txtEmployJobTitle.TabIndex = 1
        Me.txtEmployJobTitle.Text = ""
        '
        'lblEmployJobTitle
        '
        Me.lblEmployJobTitle.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblEmployJobTitle.Location = New System.Drawing.Point(20, 16)
        Me.lblEmployJobTitle.Name = "lblEmployJobTitle"
        Me.lblEmployJobTitle.Size = New System.Drawing.Size(84, 16)
        Me.lblEmployJobTitle.TabIndex = 0
        Me.lblEmployJobTitle.Text = "Job Title:"
        '
        'tabPay
        '
        Me.tabPay.Controls.Add(Me.txtPayCkMemo)
        Me.tabPay.Controls.Add(Me.lblPayCkMemo)
        Me.tabPay.Controls.Add(Me.cboPayPayFrom)
        Me.tabPay.Controls.Add(Me.lblPayPayFrom)
        Me.tabPay.Controls.Add(Me.lblPayFrequency)
        Me.tabPay.Controls.Add(Me.cboPayFrequency)
        Me.tabPay.Location = New System.Drawing.Point(4, 40)
        Me.tabPay.Name = "tabPay"
        Me.tabPay.Size = New System.Drawing.Size(524, 212)
        Me.tabPay.TabIndex = 14
        Me.tabPay.Text = "Pay"
        '
        'txtPayCkMemo
        '
        Me.txtPayCkMemo.Location = New System.Drawing.Point(176, 104)
        Me.txtPayCkMemo.MaxLength = 30
        Me.txtPayCkMemo.Name = "txtPayCkMemo"
        Me.txtPayCkMemo.Size = New System.Drawing.Size(200, 20)
        Me.txtPayCkMemo.TabIndex = 5
        Me.txtPayCkMemo.Text = ""
        '
        'lblPayCkMemo
        '
        Me.lblPayCkMemo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPayCkMemo.Location = New System.Drawing.Point(88, 108)
        Me.lblPayCkMemo.Name = "lblPayCkMemo"
        Me.lblPayCkMemo.Size = New System.Drawing.Size(84, 16)
        Me.lblPayCkMemo.TabIndex = 4
        Me.lblPayCkMemo.Text = "Check Memo:"
        '
        'cboPayPayFrom
        '
        Me.cboPayPayFrom.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPayPayFrom.Location = New System.Drawing.Point(176, 72)
        Me.cboPayPayFrom.Name = "cboPayPayFrom"
        Me.cboPayPayFrom.Size = New System.Drawing.Size(200, 21)
        Me.cboPayPayFrom.TabIndex = 3
        '
        'lblPayPayFrom
        '
        Me.lblPayPayFrom.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPayPayFrom.Location = New System.Drawing.Point(88, 76)
        Me.lblPayPayFrom.Name = "lblPayPayFrom"
        Me.lblPayPayFrom.Size = New System.Drawing.Size(84, 16)
        Me.lblPayPayFrom.TabIndex = 2
        Me.lblPayPayFrom.Text = "Pay From:"
        '
        'lblPayFrequency
        '
        Me.lblPayFrequency.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPayFrequency.Location = New System.Drawing.Point(88, 44)
        Me.lblPayFrequency.Name = "lblPayFrequency"
        Me.lblPayFrequency.Size = New System.Drawing.Size(84, 16)
        Me.lblPayFrequency.TabIndex = 0
        Me.lblPayFrequency.Text = "Pay Frequency:"
        '
        'cboPayFrequency
        '
        Me.cboPayFrequency.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPayFrequency.Location = New System.Drawing.Point(176, 40)
        Me.cboPayFrequency.Name = "cboPayFrequency"
        Me.cboPayFrequency.Size = New System.Drawing.Size(116, 21)
        Me.cboPayFrequency.TabIndex = 1
        '
        'tabIncomes
        '
        Me.tabIncomes.Controls.Add(Me.btnIncDelete)
        Me.tabIncomes.Controls.Add(Me.btnIncModify)
        Me.tabIncomes.Controls.Add(Me.btnIncAdd)
        Me.tabIncomes.Controls.Add(Me.lsvInc)
        Me.tabIncomes.Location = New System.Drawing.Point(4, 40)
        Me.tabIncomes.Name = "tabIncomes"
        Me.tabIncomes.Size = New System.Drawing.Size(524, 212)
        Me.tabIncomes.TabIndex = 2
        Me.tabIncomes.Text = "Incomes"
        '
        'btnIncDelete
        '
        Me.btnIncDelete.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnIncDelete.Location = New System.Drawing.Point(312, 172)
        Me.btnIncDelete.Name = "btnIncDelete"
        Me.btnIncDelete.Size = New System.Drawing.Size(92, 24)
        Me.btnIncDelete.TabIndex = 3
        Me.btnIncDelete.Text = "Delete"
        '
        'btnIncModify
        '
        Me.btnIncModify.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnIncModify.Location = New System.Drawing.Point(216, 172)
        Me.btnIncModify.Name = "btnIncModify"
        Me.btnIncModify.Size = New System.Drawing.Size(92, 24)
        Me.btnIncModify.TabIndex = 2
        Me.btnIncModify.Text = "Modify..."
        '
        'btnIncAdd
        '
        Me.btnIncAdd.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnIncAdd.Location = New System.Drawing.Point(120, 172)
        Me.btnIncAdd.Name = "btnIncAdd"
        Me.btnIncAdd.Size = New System.Drawing.Size(92, 24)
        Me.btnIncAdd.TabIndex = 1
        Me.btnIncAdd.Text = "Add..."
        '
        'lsvInc
        '
        Me.lsvInc.AutoArrange = False
        Me.lsvInc.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.Income, Me.Rate, Me.Id})
        Me.lsvInc.FullRowSelect = True
        Me.lsvInc.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lsvInc.HideSelection = False
        Me.lsvInc.Location = New System.Drawing.Point(120, 20)
        Me.lsvInc.Name = "lsvInc"
        Me.lsvInc.Size = New System.Drawing.Size(284, 150)
        Me.lsvInc.TabIndex = 0
        Me.lsvInc.View = System.Windows.Forms.View.Details
        '
        'Income
        '
        Me.Income.Text = "Income"
        Me.Income.Width = 200
        '
        'Rate
        '
        Me.Rate.Text = "Rate/Amount"
        Me.Rate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Rate.Width = 80
        '
        'Id
        '
        Me.Id.Text = ""
        Me.Id.Width = 0
        '
        'tabTaxes
        '
        Me.tabTaxes.Controls.Add(Me.grpTax)
        Me.tabTaxes.Controls.Add(Me.btnTaxDelete)
        Me.tabTaxes.Controls.Add(Me.btnTaxModify)
        Me.tabTaxes.Controls.Add(Me.btnTaxAdd)
        Me.tabTaxes.Controls.Add(Me.lsvTax)
        Me.tabTaxes.Location = New System.Drawing.Point(4, 40)
        Me.tabTaxes.Name = "tabTaxes"
        Me.tabTaxes.Size = New System.Drawing.Size(524, 212)
        Me.tabTaxes.TabIndex = 3
        Me.tabTaxes.Text = "Taxes"
        '
        'grpTax
        '
        Me.grpTax.Controls.Add(Me.chkTaxLocal)
        Me.grpTax.Controls.Add(Me.chkTaxState)
        Me.grpTax.Controls.Add(Me.chkTaxFederal)
        Me.grpTax.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpTax.Location = New System.Drawing.Point(336, 12)
        Me.grpTax.Name = "grpTax"
        Me.grpTax.Size = New System.Drawing.Size(168, 156)
        Me.grpTax.TabIndex = 4
        Me.grpTax.TabStop = False
        Me.grpTax.Text = "Income Taxes"
        '
        'chkTaxLocal
        '
        Me.chkTaxLocal.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkTaxLocal.Location = New System.Drawing.Point(16, 108)
        Me.chkTaxLocal.Name = "chkTaxLocal"
        Me.chkTaxLocal.Size = New System.Drawing.Size(112, 32)
        Me.chkTaxLocal.TabIndex = 2
        Me.chkTaxLocal.Text = "Withhold Local Income Tax"
        '
        'chkTaxState
        '
        Me.chkTaxState.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkTaxState.Location = New System.Drawing.Point(16, 68)
        Me.chkTaxState.Name = "chkTaxState"
        Me.chkTaxState.Size = New System.Drawing.Size(112, 32)
        Me.chkTaxState.TabIndex = 1
        Me.chkTaxState.Text = "Withhold State Income Tax"
        '
        'chkTaxFederal
        '
        Me.chkTaxFederal.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkTaxFederal.Location = New System.Drawing.Point(16, 28)
        Me.chkTaxFederal.Name = "chkTaxFederal"
        Me.chkTaxFederal.Size = New System.Drawing.Size(112, 32)
        Me.chkTaxFederal.TabIndex = 0
        Me.chkTaxFederal.Text = "Withhold Federal Income Tax"
        '
        'btnTaxDelete
        '
        Me.btnTaxDelete.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnTaxDelete.Location = New System.Drawing.Point(216, 171)
        Me.btnTaxDelete.Name = "btnTaxDelete"
        Me.btnTaxDelete.Size = New System.Drawing.Size(92, 24)
        Me.btnTaxDelete.TabIndex = 3
        Me.btnTaxDelete.Text = "Delete"
        '
        'btnTaxModify
        '
        Me.btnTaxModify.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnTaxModify.Location = New System.Drawing.Point(120, 171)
        Me.btnTaxModify.Name = "btnTaxModify"
        Me.btnTaxModify.Size = New System.Drawing.Size(92, 24)
        Me.btnTaxModify.TabIndex = 2
        Me.btnTaxModify.Text = "Modify..."
        '
        'btnTaxAdd
        '
        Me.btnTaxAdd.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnTaxAdd.Location = New System.Drawing.Point(24, 171)
        Me.btnTaxAdd.Name = "btnTaxAdd"
        Me.btnTaxAdd.Size = New System.Drawing.Size(92, 24)
        Me.btnTaxAdd.TabIndex = 1
        Me.btnTaxAdd.Text = "Add..."
        '
        'lsvTax
        '
        Me.lsvTax.AutoArrange = False
        Me.lsvTax.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colName, Me.colRate})
        Me.lsvTax.FullRowSelect = True
        Me.lsvTax.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lsvTax.HideSelection = False
        Me.lsvTax.Location = New System.Drawing.Point(24, 18)
        Me.lsvTax.Name = "lsvTax"
        Me.lsvTax.Size = New System.Drawing.Size(284, 150)
        Me.lsvTax.TabIndex = 0
        Me.lsvTax.View = System.Windows.Forms.View.Details
        '
        'colName
        '
        Me.colName.Text = "Tax"
        Me.colName.Width = 200
        '
        'colRate
        '
        Me.colRate.Text = ""
        Me.colRate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.colRate.Width = 80
        '
        'tabStatus
        '
        Me.tabStatus.Controls.Add(Me.grpStatusState)
        Me.tabStatus.Controls.Add(Me.grpStatusFederal)
        Me.tabStatus.Location = New System.Drawing.Point(4, 40)
        Me.tabStatus.Name = "tabStatus"
        Me.tabStatus.Size = New System.Drawing.Size(524, 212)
        Me.tabStatus.TabIndex = 4
        Me.tabStatus.Text = "Tax Status"
        '
        'grpStatusState
        '
        Me.grpStatusState.Controls.Add(Me.lblStatusStateFiling)
        Me.grpStatusState.Controls.Add(Me.cboStatusStateFiling)
        Me.grpStatusState.Controls.Add(Me.lblStatusCurrentState)
        Me.grpStatusState.Controls.Add(Me.txtStatusExemptionsB)
        Me.grpStatusState.Controls.Add(Me.lblStatusExemptionsB)
        Me.grpStatusState.Controls.Add(Me.txtStatusExemptionsA)
        Me.grpStatusState.Controls.Add(Me.lblStatusExemptionsA)
        Me.grpStatusState.Controls.Add(Me.lblStatusState)
        Me.grpStatusState.Controls.Add(Me.cboStatusState)
        Me.grpStatusState.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpStatusState.Location = New System.Drawing.Point(204, 8)
        Me.grpStatusState.Name = "grpStatusState"
        Me.grpStatusState.Size = New System.Drawing.Size(312, 196)
        Me.grpStatusState.TabIndex = 1
        Me.grpStatusState.TabStop = False
        Me.grpStatusState.Text = "State Income Tax Status"
        '
        'lblStatusStateFiling
        '
        Me.lblStatusStateFiling.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblStatusStateFiling.Location = New System.Drawing.Point(36, 64)
        Me.lblStatusStateFiling.Name = "lblStatusStateFiling"
        Me.lblStatusStateFiling.Size = New System.Drawing.Size(72, 16)
        Me.lblStatusStateFiling.TabIndex = 2
        Me.lblStatusStateFiling.Text = "Filing Status:"
        Me.lblStatusStateFiling.Visible = False
        '
        'cboStatusStateFiling
        '
        Me.cboStatusStateFiling.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStatusStateFiling.Location = New System.Drawing.Point(112, 60)
        Me.cboStatusStateFiling.MaxDropDownItems = 30
        Me.cboStatusStateFiling.Name = "cboStatusStateFiling"
        Me.cboStatusStateFiling.Size = New System.Drawing.Size(164, 21)
        Me.cboStatusStateFiling.TabIndex = 3
        '
        'lblStatusCurrentState
        '
        Me.lblStatusCurrentState.ForeColor = System.Drawing.Color.Red
        Me.lblStatusCurrentState.Location = New System.Drawing.Point(16, 160)
        Me.lblStatusCurrentState.Name = "lblStatusCurrentState"
        Me.lblStatusCurrentState.Size = New System.Drawing.Size(24, 24)
        Me.lblStatusCurrentState.TabIndex = 8
        Me.lblStatusCurrentState.Visible = False
        '
        'txtStatusExemptionsB
        '
        Me.txtStatusExemptionsB.Location = New System.Drawing.Point(112, 124)
        Me.txtStatusExemptionsB.MaxLength = 8
        Me.txtStatusExemptionsB.Name = "txtStatusExemptionsB"
        Me.txtStatusExemptionsB.Size = New System.Drawing.Size(68, 20)
        Me.txtStatusExemptionsB.TabIndex = 7
        Me.txtStatusExemptionsB.Text = ""
        Me.txtStatusExemptionsB.Visible = False
        '
        'lblStatusExemptionsB
        '
        Me.lblStatusExemptionsB.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblStatusExemptionsB.Location = New System.Drawing.Point(36, 128)
        Me.lblStatusExemptionsB.Name = "lblStatusExemptionsB"
        Me.lblStatusExemptionsB.Size = New System.Drawing.Size(72, 16)
        Me.lblStatusExemptionsB.TabIndex = 6
        Me.lblStatusExemptionsB.Visible = False
        '
        'txtStatusExemptionsA
        '
        Me.txtStatusExemptionsA.Location = New System.Drawing.Point(112, 92)
        Me.txtStatusExemptionsA.MaxLength = 8
        Me.txtStatusExemptionsA.Name = "txtStatusExemptionsA"
        Me.txtStatusExemptionsA.Size = New System.Drawing.Size(68, 20)
        Me.txtStatusExemptionsA.TabIndex = 5
        Me.txtStatusExemptionsA.Text = ""
        Me.txtStatusExemptionsA.Visible = False
        '
        'lblStatusExemptionsA
        '
        Me.lblStatusExemptionsA.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblStatusExemptionsA.Location = New System.Drawing.Point(36, 96)
        Me.lblStatusExemptionsA.Name = "lblStatusExemptionsA"
        Me.lblStatusExemptionsA.Size = New System.Drawing.Size(72, 16)
        Me.lblStatusExemptionsA.TabIndex = 4
        Me.lblStatusExemptionsA.Visible = False
        '
        'lblStatusState
        '
        Me.lblStatusState.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblStatusState.Location = New System.Drawing.Point(36, 32)
        Me.lblStatusState.Name = "lblStatusState"
        Me.lblStatusState.Size = New System.Drawing.Size(72, 16)
        Me.lblStatusState.TabIndex = 0
        Me.lblStatusState.Text = "State:"
        '
        'cboStatusState
        '
        Me.cboStatusState.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStatusState.Location = New System.Drawing.Point(112, 28)
        Me.cboStatusState.MaxDropDownItems = 20
        Me.cboStatusState.Name = "cboStatusState"
        Me.cboStatusState.Size = New System.Drawing.Size(164, 21)
        Me.cboStatusState.TabIndex = 1
        '
        'grpStatusFederal
        '
        Me.grpStatusFederal.Controls.Add(Me.lblStatusFedFiling)
        Me.grpStatusFederal.Controls.Add(Me.cboStatusFedFiling)
        Me.grpStatusFederal.Controls.Add(Me.txtStatusFedExemptions)
        Me.grpStatusFederal.Controls.Add(Me.lblStatusFedExemptions)
        Me.grpStatusFederal.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpStatusFederal.Location = New System.Drawing.Point(12, 8)
        Me.grpStatusFederal.Name = "grpStatusFederal"
        Me.grpStatusFederal.Size = New System.Drawing.Size(180, 196)
        Me.grpStatusFederal.TabIndex = 0
        Me.grpStatusFederal.TabStop = False
        Me.grpStatusFederal.Text = "Federal Income Tax Status"
        '
        'lblStatusFedFiling
        '
        Me.lblStatusFedFiling.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblStatusFedFiling.Location = New System.Drawing.Point(12, 32)
        Me.lblStatusFedFiling.Name = "lblStatusFedFiling"
        Me.lblStatusFedFiling.Size = New System.Drawing.Size(76, 16)
        Me.lblStatusFedFiling.TabIndex = 0
        Me.lblStatusFedFiling.Text = "Filing Status:"
        '
        'cboStatusFedFiling
        '
        Me.cboStatusFedFiling.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStatusFedFiling.Items.AddRange(New Object() {"Single", "Married"})
        Me.cboStatusFedFiling.Location = New System.Drawing.Point(92, 28)
        Me.cboStatusFedFiling.Name = "cboStatusFedFiling"
        Me.cboStatusFedFiling.Size = New System.Drawing.Size(68, 21)
        Me.cboStatusFedFiling.TabIndex = 1
        '
        'txtStatusFedExemptions
        '
        Me.txtStatusFedExemptions.Location = New System.Drawing.Point(92, 60)
        Me.txtStatusFedExemptions.MaxLength = 3
        Me.txtStatusFedExemptions.Name = "txtStatusFedExemptions"
        Me.txtStatusFedExemptions.Size = New System.Drawing.Size(68, 20)
        Me.txtStatusFedExemptions.TabIndex = 3
        Me.txtStatusFedExemptions.Text = ""
        '
        'lblStatusFedExemptions
        '
        Me.lblStatusFedExemptions.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblStatusFedExemptions.Location = New System.Drawing.Point(12, 64)
        Me.lblStatusFedExemptions.Name = "lblStatusFedExemptions"
        Me.lblStatusFedExemptions.Size = New System.Drawing.Size(76, 16)
        Me.lblStatusFedExemptions.TabIndex = 2
        Me.lblStatusFedExemptions.Text = "Exemptions:"
        '
        'tabDeductions
        '
        Me.tabDeductions.Controls.Add(Me.btnDedDelete)
        Me.tabDeductions.Controls.Add(Me.btnDedModify)
        Me.tabDeductions.Controls.Add(Me.btnDedAdd)
        Me.tabDeductions.Controls.Add(Me.lsvDed)
        Me.tabDeductions.Location = New System.Drawing.Point(4, 40)
        Me.tabDeductions.Name = "tabDeductions"
        Me.tabDeductions.Size = New System.Drawing.Size(524, 212)
        Me.tabDeductions.TabIndex = 5
        Me.tabDeductions.Text = "Deductions"
        '
        'btnDedDelete
        '
        Me.btnDedDelete.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDedDelete.Location = New System.Drawing.Point(312, 171)
        Me.btnDedDelete.Name = "btnDedDelete"
        Me.btnDedDelete.Size = New System.Drawing.Size(92, 24)
        Me.btnDedDelete.TabIndex = 3
        Me.btnDedDelete.Text = "Delete"
        '
        'btnDedModify
        '
        Me.btnDedModify.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDedModify.Location = New System.Drawing.Point(216, 171)
        Me.btnDedModify.Name = "btnDedModify"
        Me.btnDedModify.Size = New System.Drawing.Size(92, 24)
        Me.btnDedModify.TabIndex = 2
        Me.btnDedModify.Text = "Modify..."
        '
        'btnDedAdd
        '
        Me.btnDedAdd.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDedAdd.Location = New System.Drawing.Point(120, 171)
        Me.btnDedAdd.Name = "btnDedAdd"
        Me.btnDedAdd.Size = New System.Drawing.Size(92, 24)
        Me.btnDedAdd.TabIndex = 1
        Me.btnDedAdd.Text = "Add..."
        '
        'lsvDed
        '
        Me.lsvDed.AutoArrange = False
        Me.lsvDed.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colDeduction, Me.colDedRate})
        Me.lsvDed.FullRowSelect = True
        Me.lsvDed.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lsvDed.HideSelection = False
        Me.lsvDed.Location = New System.Drawing.Point(120, 18)
        Me.lsvDed.Name = "lsvDed"
        Me.lsvDed.Size = New System.Drawing.Size(284, 150)
        Me.lsvDed.TabIndex = 0
        Me.lsvDed.View = System.Windows.Forms.View.Details
        '
        'colDeduction
        '
        Me.colDeduction.Text = "Deduction"
        Me.colDeduction.Width = 200
        '
        'colDedRate
        '
        Me.colDedRate.Text = "Rate/Amount"
        Me.colDedRate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.colDedRate.Width = 80
        '
        'tabLeave
        '
        Me.tabLeave.Controls.Add(Me.btnLvDelete)
        Me.tabLeave.Controls.Add(Me.btnLvModify)
        Me.tabLeave.Controls.Add(Me.btnLvAdd)
        Me.tabLeave.Controls.Add(Me.lsvLv)
        Me.tabLeave.Location = New System.Drawing.Point(4, 40)
        Me.tabLeave.Name = "tabLeave"
        Me.tabLeave.Size = New System.Drawing.Size(524, 212)
        Me.tabLeave.TabIndex = 6
        Me.tabLeave.Text = "Leave"
        '
        'btnLvDelete
        '
        Me.btnLvDelete.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnLvDelete.Location = New System.Drawing.Point(312, 170)
        Me.btnLvDelete.Name = "btnLvDelete"
        Me.btnLvDelete.Size = New System.Drawing.Size(92, 24)
        Me.btnLvDelete.TabIndex = 3
        Me.btnLvDelete.Text = "Delete"
        '
        'btnLvModify
        '
        Me.btnLvModify.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnLvModify.Location = New System.Drawing.Point(216, 170)
        Me.btnLvModify.Name = "btnLvModify"
        Me.btnLvModify.Size = New System.Drawing.Size(92, 24)
        Me.btnLvModify.TabIndex = 2
        Me.btnLvModify.Text = "Modify..."
        '
        'btnLvAdd
        '
        Me.btnLvAdd.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnLvAdd.Location = New System.Drawing.Point(120, 170)
        Me.btnLvAdd.Name = "btnLvAdd"
        Me.btnLvAdd.Size = New System.Drawing.Size(92, 24)
        Me.btnLvAdd.TabIndex = 1
        Me.btnLvAdd.Text = "Add..."
        '
        'lsvLv
        '
        Me.lsvLv.AutoArrange = False
        Me.lsvLv.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3})
        Me.lsvLv.FullRowSelect = True
        Me.lsvLv.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lsvLv.HideSelection = False
        Me.lsvLv.Location = New System.Drawing.Point(76, 16)
        Me.lsvLv.Name = "lsvLv"
        Me.lsvLv.Size = New System.Drawing.Size(376, 150)
        Me.lsvLv.TabIndex = 0
        Me.lsvLv.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Leave Type"
        Me.ColumnHeader1.Width = 200
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Accrue"
        Me.ColumnHeader2.Width = 90
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Rate/Amount"
        Me.ColumnHeader3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader3.Width = 80
        '
        'tabDirectDeposit
        '
        Me.tabDirectDeposit.Controls.Add(Me.rptDDDown)
        Me.tabDirectDeposit.Controls.Add(Me.rptDDUp)
        Me.tabDirectDeposit.Controls.Add(Me.btnDDDelete)
        Me.tabDirectDeposit.Controls.Add(Me.btnDDModify)
        Me.tabDirectDeposit.Controls.Add(Me.btnDDAdd)
        Me.tabDirectDeposit.Controls.Add(Me.lsvDD)
        Me.tabDirectDeposit.Location = New System.Drawing.Point(4, 40)
        Me.tabDirectDeposit.Name = "tabDirectDeposit"
        Me.tabDirectDeposit.Size = New System.Drawing.Size(524, 212)
        Me.tabDirectDeposit.TabIndex = 7
        Me.tabDirectDeposit.Text = "Direct Deposit"
        '
        'rptDDDown
        '
        Me.rptDDDown.Location = New System.Drawing.Point(401, 100)
        Me.rptDDDown.Name = "rptDDDown"
        Me.rptDDDown.Orientation = RenbeTix.Support.cEnumB.Orientation.Down
        Me.rptDDDown.Size = New System.Drawing.Size(20, 20)
        Me.rptDDDown.TabIndex = 5
        Me.rptDDDown.TabStop = False
        '
        'rptDDUp
        '
        Me.rptDDUp.Location = New System.Drawing.Point(401, 68)
        Me.rptDDUp.Name = "rptDDUp"
        Me.rptDDUp.Orientation = RenbeTix.Support.cEnumB.Orientation.Up
        Me.rptDDUp.Size = New System.Drawing.Size(20, 20)
        Me.rptDDUp.TabIndex = 4
        Me.rptDDUp.TabStop = False
        '
        'btnDDDelete
        '
        Me.btnDDDelete.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDDDelete.Location = New System.Drawing.Point(276, 170)
        Me.btnDDDelete.Name = "btnDDDelete"
        Me.btnDDDelete.Size = New System.Drawing.Size(92, 24)
        Me.btnDDDelete.TabIndex = 3
        Me.btnDDDelete.Text = "Delete"
        '
        'btnDDModify
        '
        Me.btnDDModify.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDDModify.Location = New System.Drawing.Point(180, 170)
        Me.btnDDModify.Name = "btnDDModify"
        Me.btnDDModify.Size = New System.Drawing.Size(92, 24)
        Me.btnDDModify.TabIndex = 2
        Me.btnDDModify.Text = "Modify..."
        '
        'btnDDAdd
        '
        Me.btnDDAdd.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDDAdd.Location = New System.Drawing.Point(84, 170)
        Me.btnDDAdd.Name = "btnDDAdd"
        Me.btnDDAdd.Size = New System.Drawing.Size(92, 24)
        Me.btnDDAdd.TabIndex = 1
        Me.btnDDAdd.Text = "Add..."
        '
        'lsvDD
        '
        Me.lsvDD.AutoArrange = False
        Me.lsvDD.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colIndex, Me.colACH, Me.colAccount, Me.colAmount})
        Me.lsvDD.FullRowSelect = True
        Me.lsvDD.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lsvDD.HideSelection = False
        Me.lsvDD.Location = New System.Drawing.Point(74, 17)
        Me.lsvDD.MultiSelect = False
        Me.lsvDD.Name = "lsvDD"
        Me.lsvDD.Size = New System.Drawing.Size(306, 150)
        Me.lsvDD.TabIndex = 0
        Me.lsvDD.View = System.Windows.Forms.View.Details
        '
        'colIndex
        '
        Me.colIndex.Width = 0
        '
        'colACH
        '
        Me.colACH.Text = "Bank Routing No."
        Me.colACH.Width = 100
        '
        'colAccount
        '
        Me.colAccount.Text = "Account No."
        Me.colAccount.Width = 120
        '
        'colAmount
        '
        Me.colAmount.Text = "Amount/Pct"
        Me.colAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.colAmount.Width = 80
        '
        'tabJobs
        '
        Me.tabJobs.Controls.Add(Me.grpJobJX)
        Me.tabJobs.Controls.Add(Me.grpJobDp)
        Me.tabJobs.Location = New System.Drawing.Point(4, 40)
        Me.tabJobs.Name = "tabJobs"
        Me.tabJobs.Size = New System.Drawing.Size(524, 212)
        Me.tabJobs.TabIndex = 8
        Me.tabJobs.Text = "Departments/Job Costing"
        '
        'grpJobJX
        '
        Me.grpJobJX.Controls.Add(Me.cboJobJ3)
        Me.grpJobJX.Controls.Add(Me.lblJobJ3)
        Me.grpJobJX.Controls.Add(Me.cboJobJ2)
        Me.grpJobJX.Controls.Add(Me.lblJobJ2)
        Me.grpJobJX.Controls.Add(Me.chkJob)
        Me.grpJobJX.Controls.Add(Me.cboJobJ1)
        Me.grpJobJX.Controls.Add(Me.lblJobJ1)
        Me.grpJobJX.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpJobJX.Location = New System.Drawing.Point(48, 64)
        Me.grpJobJX.Name = "grpJobJX"
        Me.grpJobJX.Size = New System.Drawing.Size(432, 132)
        Me.grpJobJX.TabIndex = 1
        Me.grpJobJX.TabStop = False
        Me.grpJobJX.Text = "Job Costing"
        '
        'cboJobJ3
        '
        Me.cboJobJ3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboJobJ3.Location = New System.Drawing.Point(160, 104)
        Me.cboJobJ3.MaxDropDownItems = 50
        Me.cboJobJ3.Name = "cboJobJ3"
        Me.cboJobJ3.Size = New System.Drawing.Size(204, 21)
        Me.cboJobJ3.TabIndex = 6
        '
        'lblJobJ3
        '
        Me.lblJobJ3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblJobJ3.Location = New System.Drawing.Point(44, 108)
        Me.lblJobJ3.Name = "lblJobJ3"
        Me.lblJobJ3.Size = New System.Drawing.Size(112, 16)
        Me.lblJobJ3.TabIndex = 5
        Me.lblJobJ3.Text = "Default Job Category:"
        '
        'cboJobJ2
        '
        Me.cboJobJ2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboJobJ2.Location = New System.Drawing.Point(160, 76)
        Me.cboJobJ2.MaxDropDownItems = 50
        Me.cboJobJ2.Name = "cboJobJ2"
        Me.cboJobJ2.Size = New System.Drawing.Size(204, 21)
        Me.cboJobJ2.TabIndex = 4
        '
        'lblJobJ2
        '
        Me.lblJobJ2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblJobJ2.Location = New System.Drawing.Point(44, 80)
        Me.lblJobJ2.Name = "lblJobJ2"
        Me.lblJobJ2.Size = New System.Drawing.Size(112, 16)
        Me.lblJobJ2.TabIndex = 3
        Me.lblJobJ2.Text = "Default Job Class:"
        '
        'chkJob
        '
        Me.chkJob.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkJob.Location = New System.Drawing.Point(44, 24)
        Me.chkJob.Name = "chkJob"
        Me.chkJob.Size = New System.Drawing.Size(196, 16)
        Me.chkJob.TabIndex = 0
        Me.chkJob.Text = "Pay by job."
        '
        'cboJobJ1
        '
        Me.cboJobJ1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboJobJ1.Location = New System.Drawing.Point(160, 48)
        Me.cboJobJ1.MaxDropDownItems = 50
        Me.cboJobJ1.Name = "cboJobJ1"
        Me.cboJobJ1.Size = New System.Drawing.Size(204, 21)
        Me.cboJobJ1.TabIndex = 2
        '
        'lblJobJ1
        '
        Me.lblJobJ1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblJobJ1.Location = New System.Drawing.Point(44, 52)
        Me.lblJobJ1.Name = "lblJobJ1"
        Me.lblJobJ1.Size = New System.Drawing.Size(112, 16)
        Me.lblJobJ1.TabIndex = 1
        Me.lblJobJ1.Text = "Default Job Code:"
        '
        'grpJobDp
        '
        Me.grpJobDp.Controls.Add(Me.cboJobDp)
        Me.grpJobDp.Controls.Add(Me.lblJobDp)
        Me.grpJobDp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpJobDp.Location = New System.Drawing.Point(48, 12)
        Me.grpJobDp.Name = "grpJobDp"
        Me.grpJobDp.Size = New System.Drawing.Size(432, 44)
        Me.grpJobDp.TabIndex = 0
        Me.grpJobDp.TabStop = False
        Me.grpJobDp.Text = "Departments"
        '
        'cboJobDp
        '
        Me.cboJobDp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboJobDp.Location = New System.Drawing.Point(160, 16)
        Me.cboJobDp.MaxDropDownItems = 50
        Me.cboJobDp.Name = "cboJobDp"
        Me.cboJobDp.Size = New System.Drawing.Size(204, 21)
        Me.cboJobDp.TabIndex = 1
        '
        'lblJobDp
        '
        Me.lblJobDp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblJobDp.Location = New System.Drawing.Point(44, 20)
        Me.lblJobDp.Name = "lblJobDp"
        Me.lblJobDp.Size = New System.Drawing.Size(112, 16)
        Me.lblJobDp.TabIndex = 0
        Me.lblJobDp.Text = "Default Department:"
        '
        'tabEducation
        '
        Me.tabEducation.BackColor = System.Drawing.SystemColors.Control
        Me.tabEducation.Controls.Add(Me.rptEdDown)
        Me.tabEducation.Controls.Add(Me.rptEdUp)
        Me.tabEducation.Controls.Add(Me.btnEdDelete)
        Me.tabEducation.Controls.Add(Me.btnEdModify)
        Me.tabEducation.Controls.Add(Me.btnEdAdd)
        Me.tabEducation.Controls.Add(Me.lsvEd)
        Me.tabEducation.Location = New System.Drawing.Point(4, 40)
        Me.tabEducation.Name = "tabEducation"
        Me.tabEducation.Size = New System.Drawing.Size(524, 212)
        Me.tabEducation.TabIndex = 12
        Me.tabEducation.Text = "Education/Training"
        '
        'rptEdDown
        '
        Me.rptEdDown.Location = New System.Drawing.Point(464, 100)
        Me.rptEdDown.Name = "rptEdDown"
        Me.rptEdDown.Orientation = RenbeTix.Support.cEnumB.Orientation.Vertical
        Me.rptEdDown.Size = New System.Drawing.Size(20, 20)
        Me.rptEdDown.TabIndex = 5
        Me.rptEdDown.TabStop = False
        '
        'rptEdUp
        '
        Me.rptEdUp.Location = New System.Drawing.Point(464, 68)
        Me.rptEdUp.Name = "rptEdUp"
        Me.rptEdUp.Orientation = RenbeTix.Support.cEnumB.Orientation.Vertical
        Me.rptEdUp.Size = New System.Drawing.Size(20, 20)
        Me.rptEdUp.TabIndex = 4
        Me.rptEdUp.TabStop = False
        '
        'btnEdDelete
        '
        Me.btnEdDelete.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnEdDelete.Location = New System.Drawing.Point(312, 171)
        Me.btnEdDelete.Name = "btnEdDelete"
        Me.btnEdDelete.Size = New System.Drawing.Size(92, 24)
        Me.btnEdDelete.TabIndex = 3
        Me.btnEdDelete.Text = "Delete"
        '
        'btnEdModify
        '
        Me.btnEdModify.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnEdModify.Location = New System.Drawing.Point(216, 171)
        Me.btnEdModify.Name = "btnEdModify"
        Me.btnEdModify.Size = New System.Drawing.Size(92, 24)
        Me.btnEdModify.TabIndex = 2
        Me.btnEdModify.Text = "Modify..."
        '
        'btnEdAdd
        '
        Me.btnEdAdd.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnEdAdd.Location = New System.Drawing.Point(120, 171)
        Me.btnEdAdd.Name = "btnEdAdd"
        Me.btnEdAdd.Size = New System.Drawing.Size(92, 24)
        Me.btnEdAdd.TabIndex = 1
        Me.btnEdAdd.Text = "Add..."
        '
        'lsvEd
        '
        Me.lsvEd.AutoArrange = False
        Me.lsvEd.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.col0, Me.col1, Me.col2})
        Me.lsvEd.FullRowSelect = True
        Me.lsvEd.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lsvEd.HideSelection = False
        Me.lsvEd.Location = New System.Drawing.Point(76, 18)
        Me.lsvEd.Name = "lsvEd"
        Me.lsvEd.Size = New System.Drawing.Size(364, 150)
        Me.lsvEd.TabIndex = 0
        Me.lsvEd.View = System.Windows.Forms.View.Details
        '
        'col0
        '
        Me.col0.Text = "Course"
        Me.col0.Width = 200
        '
        'col1
        '
        Me.col1.Text = "Completed"
        Me.col1.Width = 80
        '
        'col2
        '
        Me.col2.Text = "Expires"
        Me.col2.Width = 80
        '
        'tabCustom
        '
        Me.tabCustom.Controls.Add(Me.inp7)
        Me.tabCustom.Controls.Add(Me.inp6)
        Me.tabCustom.Controls.Add(Me.inp5)
        Me.tabCustom.Controls.Add(Me.inp4)
        Me.tabCustom.Controls.Add(Me.inp3)
        Me.tabCustom.Controls.Add(Me.inp2)
        Me.tabCustom.Controls.Add(Me.inp0)
        Me.tabCustom.Controls.Add(Me.inp1)
        Me.tabCustom.Controls.Add(Me.lblCustom7)
        Me.tabCustom.Controls.Add(Me.lblCustom6)
        Me.tabCustom.Controls.Add(Me.lblCustom5)
        Me.tabCustom.Controls.Add(Me.lblCustom4)
        Me.tabCustom.Controls.Add(Me.lblCustom3)
        Me.tabCustom.Controls.Add(Me.lblCustom2)
        Me.tabCustom.Controls.Add(Me.lblCustom1)
        Me.tabCustom.Controls.Add(Me.lblCustom0)
        Me.tabCustom.Location = New System.Drawing.Point(4, 40)
        Me.tabCustom.Name = "tabCustom"
        Me.tabCustom.Size = New System.Drawing.Size(524, 212)
        Me.tabCustom.TabIndex = 10
        Me.tabCustom.Text = "Custom Data"
        '
        'inp7
        '
        Me.inp7.Location = New System.Drawing.Point(372, 124)
        Me.inp7.MaxLength = 20
        Me.inp7.Mode = RenbeTix.Support.cEnumB.InputMode.standard
        Me.inp7.Name = "inp7"
        Me.inp7.Size = New System.Drawing.Size(116, 20)
        Me.inp7.TabIndex = 15
        '
        'inp6
        '
        Me.inp6.Location = New System.Drawing.Point(372, 92)
        Me.inp6.MaxLength = 20
        Me.inp6.Mode = RenbeTix.Support.cEnumB.InputMode.standard
        Me.inp6.Name = "inp6"
        Me.inp6.Size = New System.Drawing.Size(116, 20)
        Me.inp6.TabIndex = 13
        '
        'inp5
        '
        Me.inp5.Location = New System.Drawing.Point(372, 60)
        Me.inp5.MaxLength = 20
        Me.inp5.Mode = RenbeTix.Support.cEnumB.InputMode.standard
        Me.inp5.Name = "inp5"
        Me.inp5.Size = New System.Drawing.Size(116, 20)
        Me.inp5.TabIndex = 11
        '
        'inp4
        '
        Me.inp4.Location = New System.Drawing.Point(372, 28)
        Me.inp4.MaxLength = 20
        Me.inp4.Mode = RenbeTix.Support.cEnumB.InputMode.standard
        Me.inp4.Name = "inp4"
        Me.inp4.Size = New System.Drawing.Size(116, 20)
        Me.inp4.TabIndex = 9
        '
        'inp3
        '
        Me.inp3.Location = New System.Drawing.Point(128, 124)
        Me.inp3.MaxLength = 20
        Me.inp3.Mode = RenbeTix.Support.cEnumB.InputMode.standard
        Me.inp3.Name = "inp3"
        Me.inp3.Size = New System.Drawing.Size(116, 20)
        Me.inp3.TabIndex = 7
        '
        'inp2
        '
        Me.inp2.Location = New System.Drawing.Point(128, 92)
        Me.inp2.MaxLength = 20
        Me.inp2.Mode = RenbeTix.Support.cEnumB.InputMode.standard
        Me.inp2.Name = "inp2"
        Me.inp2.Size = New System.Drawing.Size(116, 20)
        Me.inp2.TabIndex = 5
        '
        'inp0
        '
        Me.inp0.Location = New System.Drawing.Point(128, 28)
        Me.inp0.MaxLength = 20
        Me.inp0.Mode = RenbeTix.Support.cEnumB.InputMode.standard
        Me.inp0.Name = "inp0"
        Me.inp0.Size = New System.Drawing.Size(116, 20)
        Me.inp0.TabIndex = 1
        '
        'inp1
        '
        Me.inp1.Location = New System.Drawing.Point(128, 60)
        Me.inp1.MaxLength = 20
        Me.inp1.Mode = RenbeTix.Support.cEnumB.InputMode.standard
        Me.inp1.Name = "inp1"
        Me.inp1.Size = New System.Drawing.Size(116, 20)
        Me.inp1.TabIndex = 3
        '
        'lblCustom7
        '
        Me.lblCustom7.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCustom7.Location = New System.Drawing.Point(276, 128)
        Me.lblCustom7.Name = "lblCustom7"
        Me.lblCustom7.Size = New System.Drawing.Size(92, 16)
        Me.lblCustom7.TabIndex = 14
        '
        'lblCustom6
        '
        Me.lblCustom6.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCustom6.Location = New System.Drawing.Point(276, 96)
        Me.lblCustom6.Name = "lblCustom6"
        Me.lblCustom6.Size = New System.Drawing.Size(92, 16)
        Me.lblCustom6.TabIndex = 12
        '
        'lblCustom5
        '
        Me.lblCustom5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCustom5.Location = New System.Drawing.Point(276, 64)
        Me.lblCustom5.Name = "lblCustom5"
        Me.lblCustom5.Size = New System.Drawing.Size(92, 16)
        Me.lblCustom5.TabIndex = 10
        '
        'lblCustom4
        '
        Me.lblCustom4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCustom4.Location = New System.Drawing.Point(276, 32)
        Me.lblCustom4.Name = "lblCustom4"
        Me.lblCustom4.Size = New System.Drawing.Size(92, 16)
        Me.lblCustom4.TabIndex = 8
        '
        'lblCustom3
        '
        Me.lblCustom3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCustom3.Location = New System.Drawing.Point(32, 128)
        Me.lblCustom3.Name = "lblCustom3"
        Me.lblCustom3.Size = New System.Drawing.Size(92, 16)
        Me.lblCustom3.TabIndex = 6
        '
        'lblCustom2
        '
        Me.lblCustom2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCustom2.Location = New System.Drawing.Point(32, 96)
        Me.lblCustom2.Name = "lblCustom2"
        Me.lblCustom2.Size = New System.Drawing.Size(92, 16)
        Me.lblCustom2.TabIndex = 4
        '
        'lblCustom1
        '
        Me.lblCustom1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCustom1.Location = New System.Drawing.Point(32, 64)
        Me.lblCustom1.Name = "lblCustom1"
        Me.lblCustom1.Size = New System.Drawing.Size(92, 16)
        Me.lblCustom1.TabIndex = 2
        '
        'lblCustom0
        '
        Me.lblCustom0.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCustom0.Location = New System.Drawing.Point(32, 32)
        Me.lblCustom0.Name = "lblCustom0"
        Me.lblCustom0.Size = New System.Drawing.Size(92, 16)
        Me.lblCustom0.TabIndex = 0
        '
        'tabRetire
        '
        Me.tabRetire.Controls.Add(Me.dtpRetireEnrollment)
        Me.tabRetire.Controls.Add(Me.dtpRetireEligible)
        Me.tabRetire.Controls.Add(Me.lblRetireEnrollment)
        Me.tabRetire.Controls.Add(Me.lblRetireEligible)
        Me.tabRetire.Controls.Add(Me.txtRetireAccount)
        Me.tabRetire.Controls.Add(Me.lblRetireAccount)
        Me.tabRetire.Location = New System.Drawing.Point(4, 40)
        Me.tabRetire.Name = "tabRetire"
        Me.tabRetire.Size = New System.Drawing.Size(524, 212)
        Me.tabRetire.TabIndex = 13
        Me.tabRetire.Text = "Retirement Plan"
        '
        'dtpRetireEnrollment
        '
        Me.dtpRetireEnrollment.Location = New System.Drawing.Point(228, 92)
        Me.dtpRetireEnrollment.Name = "dtpRetireEnrollment"
        Me.dtpRetireEnrollment.Size = New System.Drawing.Size(116, 20)
        Me.dtpRetireEnrollment.TabIndex = 5
        Me.dtpRetireEnrollment.Value = New Date(1753, 1, 1, 0, 0, 0, 0)
        '
        'dtpRetireEligible
        '
        Me.dtpRetireEligible.Location = New System.Drawing.Point(228, 64)
        Me.dtpRetireEligible.Name = "dtpRetireEligible"
        Me.dtpRetireEligible.Size = New System.Drawing.Size(116, 20)
        Me.dtpRetireEligible.TabIndex = 3
        Me.dtpRetireEligible.Value = New Date(1753, 1, 1, 0, 0, 0, 0)
        '
        'lblRetireEnrollment
        '
        Me.lblRetireEnrollment.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblRetireEnrollment.Location = New System.Drawing.Point(128, 96)
        Me.lblRetireEnrollment.Name = "lblRetireEnrollment"
        Me.lblRetireEnrollment.Size = New System.Drawing.Size(96, 16)
        Me.lblRetireEnrollment.TabIndex = 4
        Me.lblRetireEnrollment.Text = "Enrollment Date:"
        '
        'lblRetireEligible
        '
        Me.lblRetireEligible.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblRetireEligible.Location = New System.Drawing.Point(128, 68)
        Me.lblRetireEligible.Name = "lblRetireEligible"
        Me.lblRetireEligible.Size = New System.Drawing.Size(96, 16)
        Me.lblRetireEligible.TabIndex = 2
        Me.lblRetireEligible.Text = "Eligiblity Date:"
        '
        'txtRetireAccount
        '
        Me.txtRetireAccount.Location = New System.Drawing.Point(228, 36)
        Me.txtRetireAccount.MaxLength = 30
        Me.txtRetireAccount.Name = "txtRetireAccount"
        Me.txtRetireAccount.Size = New System.Drawing.Size(144, 20)
        Me.txtRetireAccount.TabIndex = 1
        Me.txtRetireAccount.Text = ""
        '
        'lblRetireAccount
        '
        Me.lblRetireAccount.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblRetireAccount.Location = New System.Drawing.Point(128, 40)
        Me.lblRetireAccount.Name = "lblRetireAccount"
        Me.lblRetireAccount.Size = New System.Drawing.Size(96, 16)
        Me.lblRetireAccount.TabIndex = 0
        Me.lblRetireAccount.Text = "Account Number:"
        '
        'tabNotes
        '
        Me.tabNotes.Controls.Add(Me.btnNotesPrint)
        Me.tabNotes.Controls.Add(Me.btnNotesNew)
        Me.tabNotes.Controls.Add(Me.txtNotes)
        Me.tabNotes.Location = New System.Drawing.Point(4, 40)
        Me.tabNotes.Name = "tabNotes"
        Me.tabNotes.Size = New System.Drawing.Size(524, 212)
        Me.tabNotes.TabIndex = 9
        Me.tabNotes.Text = "Notes"
        '
        'btnNotesPrint
        '
        Me.btnNotesPrint.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnNotesPrint.Location = New System.Drawing.Point(408, 48)
        Me.btnNotesPrint.Name = "btnNotesPrint"
        Me.btnNotesPrint.Size = New System.Drawing.Size(96, 24)
        Me.btnNotesPrint.TabIndex = 2
        Me.btnNotesPrint.Text = "Print Notes"
        '
        'btnNotesNew
        '
        Me.btnNotesNew.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnNotesNew.Location = New System.Drawing.Point(408, 16)
        Me.btnNotesNew.Name = "btnNotesNew"
        Me.btnNotesNew.Size = New System.Drawing.Size(96, 24)
        Me.btnNotesNew.TabIndex = 1
        Me.btnNotesNew.Text = "New Note"
        '
        'txtNotes
        '
        Me.txtNotes.AcceptsReturn = True
        Me.txtNotes.AcceptsTab = True
        Me.txtNotes.Location = New System.Drawing.Point(24, 16)
        Me.txtNotes.Multiline = True
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNotes.Size = New System.Drawing.Size(368, 176)
        Me.txtNotes.TabIndex = 0
        Me.txtNotes.Text = ""
        '
        'btnPrint
        '
        Me.btnPrint.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnPrint.Location = New System.Drawing.Point(572, 80)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(96, 24)
        Me.btnPrint.TabIndex = 21
        Me.btnPrint.Text = "Print"
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(572, 112)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 22
        Me.btnHelp.Text = "Help"
        '
        'cboSuffix
        '
        Me.cboSuffix.Items.AddRange(New Object() {"Esq", "II", "III", "IV", "Jr", "MD", "PhD", "Sr"})
        Me.cboSuffix.Location = New System.Drawing.Point(108, 112)
        Me.cboSuffix.MaxLength = 5
        Me.cboSuffix.Name = "cboSuffix"
        Me.cboSuffix.Size = New System.Drawing.Size(64, 21)
        Me.cboSuffix.Sorted = True
        Me.cboSuffix.TabIndex = 9
        '
        'grpGroups
        '
        Me.grpGroups.Controls.Add(Me.chkGroupD)
        Me.grpGroups.Controls.Add(Me.chkGroupB)
        Me.grpGroups.Controls.Add(Me.chkGroupF)
        Me.grpGroups.Controls.Add(Me.chkGroupH)
        Me.grpGroups.Controls.Add(Me.chkGroupE)
        Me.grpGroups.Controls.Add(Me.chkGroupA)
        Me.grpGroups.Controls.Add(Me.chkGroupC)
        Me.grpGroups.Controls.Add(Me.chkGroupG)
        Me.grpGroups.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpGroups.Location = New System.Drawing.Point(572, 180)
        Me.grpGroups.Name = "grpGroups"
        Me.grpGroups.Size = New System.Drawing.Size(96, 224)
        Me.grpGroups.TabIndex = 23
        Me.grpGroups.TabStop = False
        Me.grpGroups.Text = "Groups"
        Me.grpGroups.Visible = False
        '
        'chkGroupD
        '
        Me.chkGroupD.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkGroupD.Location = New System.Drawing.Point(8, 96)
        Me.chkGroupD.Name = "chkGroupD"
        Me.chkGroupD.Size = New System.Drawing.Size(84, 16)
        Me.chkGroupD.TabIndex = 32
        '
        'chkGroupB
        '
        Me.chkGroupB.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkGroupB.Location = New System.Drawing.Point(8, 48)
        Me.chkGroupB.Name = "chkGroupB"
        Me.chkGroupB.Size = New System.Drawing.Size(84, 16)
        Me.chkGroupB.TabIndex = 30
        '
        'chkGroupF
        '
        Me.chkGroupF.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkGroupF.Location = New System.Drawing.Point(8, 144)
        Me.chkGroupF.Name = "chkGroupF"
        Me.chkGroupF.Size = New System.Drawing.Size(84, 16)
        Me.chkGroupF.TabIndex = 34
        '
        'chkGroupH
        '
        Me.chkGroupH.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkGroupH.Location = New System.Drawing.Point(8, 192)
        Me.chkGroupH.Name = "chkGroupH"
        Me.chkGroupH.Size = New System.Drawing.Size(84, 16)
        Me.chkGroupH.TabIndex = 36
        '
        'chkGroupE
        '
        Me.chkGroupE.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkGroupE.Location = New System.Drawing.Point(8, 120)
        Me.chkGroupE.Name = "chkGroupE"
        Me.chkGroupE.Size = New System.Drawing.Size(84, 16)
        Me.chkGroupE.TabIndex = 33
        '
        'chkGroupA
        '
        Me.chkGroupA.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkGroupA.Location = New System.Drawing.Point(8, 24)
        Me.chkGroupA.Name = "chkGroupA"
        Me.chkGroupA.Size = New System.Drawing.Size(84, 16)
        Me.chkGroupA.TabIndex = 29
        '
        'chkGroupC
        '
        Me.chkGroupC.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkGroupC.Location = New System.Drawing.Point(8, 72)
        Me.chkGroupC.Name = "chkGroupC"
        Me.chkGroupC.Size = New System.Drawing.Size(84, 16)
        Me.chkGroupC.TabIndex = 31
        '
        'chkGroupG
        '
        Me.chkGroupG.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkGroupG.Location = New System.Drawing.Point(8, 168)
        Me.chkGroupG.Name = "chkGroupG"
        Me.chkGroupG.Size = New System.Drawing.Size(84, 16)
        Me.chkGroupG.TabIndex = 35
        '
        'chkDefaultEm
        '
        Me.chkDefaultEm.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkDefaultEm.Location = New System.Drawing.Point(400, 92)
        Me.chkDefaultEm.Name = "chkDefaultEm"
        Me.chkDefaultEm.Size = New System.Drawing.Size(128, 16)
        Me.chkDefaultEm.TabIndex = 17
        Me.chkDefaultEm.Text = "Default employee."
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Tax"
        Me.ColumnHeader4.Width = 200
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = ""
        Me.ColumnHeader5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader5.Width = 80
        '
        'chkSuffix
        '
        Me.chkSuffix.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkSuffix.Location = New System.Drawing.Point(176, 116)
        Me.chkSuffix.Name = "chkSuffix"
        Me.chkSuffix.Size = New System.Drawing.Size(172, 16)
        Me.chkSuffix.TabIndex = 10
        Me.chkSuffix.Text = "Suffix is on social security card."
        '
        'frmEmMod
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.CausesValidation = False
        Me.ClientSize = New System.Drawing.Size(690, 420)
        Me.Controls.Add(Me.chkSuffix)
        Me.Controls.Add(Me.chkDefaultEm)
        Me.Controls.Add(Me.grpGroups)
        Me.Controls.Add(Me.cboSuffix)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.tbs)
        Me.Controls.Add(Me.cboPrefix)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.cboStatus)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.lblSSAN)
        Me.Controls.Add(Me.txtSSAN)
        Me.Controls.Add(Me.txtEmNumber)
        Me.Controls.Add(Me.txtMiddleName)
        Me.Controls.Add(Me.txtFirstName)
        Me.Controls.Add(Me.txtLastName)
        Me.Controls.Add(Me.lblEmNumber)
        Me.Controls.Add(Me.lblSuffix)
        Me.Controls.Add(Me.lblPrefix)
        Me.Controls.Add(Me.lblMiddleName)
        Me.Controls.Add(Me.lblFirstName)
        Me.Controls.Add(Me.lblLastName)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmEmMod"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.tbs.ResumeLayout(False)
        Me.tabAddress.ResumeLayout(False)
        Me.tabPersonal.ResumeLayout(False)
        Me.tabEmployment.ResumeLayout(False)
        Me.grpEmploy.ResumeLayout(False)
        Me.tabPay.ResumeLayout(False)
        Me.tabIncomes.ResumeLayout(False)
        Me.tabTaxes.ResumeLayout(False)
        Me.grpTax.ResumeLayout(False)
        Me.tabStatus.ResumeLayout(False)
        Me.grpStatusState.ResumeLayout(False)
        Me.grpStatusFederal.ResumeLayout(False)
        Me.tabDeductions.ResumeLayout(False)
        Me.tabLeave.ResumeLayout(False)
        Me.tabDirectDeposit.ResumeLayout(False)
        Me.tabJobs.ResumeLayout(False)
        Me.grpJobJX.ResumeLayout(False)
        Me.grpJobDp.ResumeLayout(False)
        Me.tabEducation.ResumeLayout(False)
        Me.tabCustom.ResumeLayout(False)
        Me.tabRetire.ResumeLayout(False)
        Me.tabNotes.ResumeLayout(False)
        Me.grpGroups.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
