Partial Public Class frmTechSupport
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.tbs = New System.Windows.Forms.TabControl
        Me.tabProgram = New System.Windows.Forms.TabPage
        Me.txtProgUser = New System.Windows.Forms.TextBox
        Me.lblProgUser = New System.Windows.Forms.Label
        Me.txtProgCommon = New System.Windows.Forms.TextBox
        Me.lblProgCommon = New System.Windows.Forms.Label
        Me.txtProgProvider = New System.Windows.Forms.TextBox
        Me.lblProgProvider = New System.Windows.Forms.Label
        Me.txtProgEmLimit = New System.Windows.Forms.TextBox
        Me.lblProgEmLimit = New System.Windows.Forms.Label
        Me.txtProgEdition = New System.Windows.Forms.TextBox
        Me.lblProgEdition = New System.Windows.Forms.Label
        Me.txtProgVersion = New System.Windows.Forms.TextBox
        Me.lblProgVersion = New System.Windows.Forms.Label
        Me.tabCompany = New System.Windows.Forms.TabPage
        Me.txtCoGUID = New System.Windows.Forms.TextBox
        Me.lblCoGUID = New System.Windows.Forms.Label
        Me.txtCoVersion = New System.Windows.Forms.TextBox
        Me.lblCoVersion = New System.Windows.Forms.Label
        Me.txtCoDatabase = New System.Windows.Forms.TextBox
        Me.lblCoDatabase = New System.Windows.Forms.Label
        Me.txtCoName = New System.Windows.Forms.TextBox
        Me.lblCoName = New System.Windows.Forms.Label
        Me.rpbCoTaxList = New RenbeTix.Controls.ReportButton
        Me.rpbCoCmpList = New RenbeTix.Controls.ReportButton
        Me.rpbCoDedList = New RenbeTix.Controls.ReportButton
        Me.rpbCoDpoList = New RenbeTix.Controls.ReportButton
        Me.rpbCoLvList = New RenbeTix.Controls.ReportButton
        Me.rpbCoIncList = New RenbeTix.Controls.ReportButton
        Me.tabEmployees = New System.Windows.Forms.TabPage
        Me.rpbEmDedList = New RenbeTix.Controls.ReportButton
        Me.rpbEmIncList = New RenbeTix.Controls.ReportButton
        Me.chkEmArchive = New System.Windows.Forms.CheckBox
        Me.chkEmInactive = New System.Windows.Forms.CheckBox
        Me.lstEm = New System.Windows.Forms.ListBox
        Me.tabPayroll = New System.Windows.Forms.TabPage
        Me.lblPyRecordNumber = New System.Windows.Forms.Label
        Me.txtPy = New System.Windows.Forms.TextBox
        Me.lblPyRecords = New System.Windows.Forms.Label
        Me.lblPyDates = New System.Windows.Forms.Label
        Me.lblPyEmployees = New System.Windows.Forms.Label
        Me.chkPyActiveOnly = New System.Windows.Forms.CheckBox
        Me.lstPyRecords = New System.Windows.Forms.ListBox
        Me.lstPyDates = New System.Windows.Forms.ListBox
        Me.rpbPy = New RenbeTix.Controls.ReportButton
        Me.chkPyInactive = New System.Windows.Forms.CheckBox
        Me.lstPyEmployees = New System.Windows.Forms.ListBox
        Me.tabRecipients = New System.Windows.Forms.TabPage
        Me.rpbRcTaxList = New RenbeTix.Controls.ReportButton
        Me.rpbRcCmpList = New RenbeTix.Controls.ReportButton
        Me.chkRcArchive = New System.Windows.Forms.CheckBox
        Me.chkRcInactive = New System.Windows.Forms.CheckBox
        Me.lstRc = New System.Windows.Forms.ListBox
        Me.tab1099 = New System.Windows.Forms.TabPage
        Me.lblPaRecordNumber = New System.Windows.Forms.Label
        Me.txtPa = New System.Windows.Forms.TextBox
        Me.lblPaRecords = New System.Windows.Forms.Label
        Me.lblPaDates = New System.Windows.Forms.Label
        Me.lblPaRecipients = New System.Windows.Forms.Label
        Me.chkPaActiveOnly = New System.Windows.Forms.CheckBox
        Me.lstPaRecords = New System.Windows.Forms.ListBox
        Me.lstPaDates = New System.Windows.Forms.ListBox
        Me.rpbPa = New RenbeTix.Controls.ReportButton
        Me.chkPaInactive = New System.Windows.Forms.CheckBox
        Me.lstPaRecipients = New System.Windows.Forms.ListBox
        Me.tabAction = New System.Windows.Forms.TabPage
        Me.rpbAction_Time = New RenbeTix.Controls.ReportButton
        Me.rpbAction_Log = New RenbeTix.Controls.ReportButton
        Me.rpbAction_SendMsg = New RenbeTix.Controls.ReportButton
        Me.rpbAction_DD = New RenbeTix.Controls.ReportButton
        Me.rpbAction_WAIIF = New RenbeTix.Controls.ReportButton
        Me.rpbAction_Clean = New RenbeTix.Controls.ReportButton
        Me.rpbAction_Utility = New RenbeTix.Controls.ReportButton
        Me.tabUpdates = New System.Windows.Forms.TabPage
        Me.btnUp3_06_0102 = New System.Windows.Forms.Button
        Me.btnUp3_06_0028 = New System.Windows.Forms.Button
        Me.btnUp3_06_0025 = New System.Windows.Forms.Button
        Me.btnUp3_06_0022 = New System.Windows.Forms.Button
        Me.btnUp3_06_0013 = New System.Windows.Forms.Button
        Me.btnUp3_06_0008 = New System.Windows.Forms.Button
        Me.btnUp3_06_0002 = New System.Windows.Forms.Button
        Me.tabForms = New System.Windows.Forms.TabPage
        Me.lblForms = New System.Windows.Forms.Label
        Me.btnForms = New System.Windows.Forms.Button
        Me.lstForms = New System.Windows.Forms.ListBox
        Me.tabReports = New System.Windows.Forms.TabPage
        Me.rpbPD_Totals = New RenbeTix.Controls.ReportButton
        Me.rpbPD_Paydates = New RenbeTix.Controls.ReportButton
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnUp3_06_0103 = New System.Windows.Forms.Button
        Me.tbs.SuspendLayout()
        Me.tabProgram.SuspendLayout()
        Me.tabCompany.SuspendLayout()
        Me.tabEmployees.SuspendLayout()
        Me.tabPayroll.SuspendLayout()
        Me.tabRecipients.SuspendLayout()
        Me.tab1099.SuspendLayout()
        Me.tabAction.SuspendLayout()
        Me.tabUpdates.SuspendLayout()
        Me.tabForms.SuspendLayout()
        Me.tabReports.SuspendLayout()
        Me.SuspendLayout()
        '
        'tbs
        '
        Me.tbs.Controls.Add(Me.tabProgram)
        Me.tbs.Controls.Add(Me.tabCompany)
        Me.tbs.Controls.Add(Me.tabEmployees)
        Me.tbs.Controls.Add(Me.tabPayroll)
        Me.tbs.Controls.Add(Me.tabRecipients)
        Me.tbs.Controls.Add(Me.tab1099)
        Me.tbs.Controls.Add(Me.tabAction)
        Me.tbs.Controls.Add(Me.tabUpdates)
        Me.tbs.Controls.Add(Me.tabForms)
        Me.tbs.Controls.Add(Me.tabReports)
        Me.tbs.Location = New System.Drawing.Point(12, 12)
        Me.tbs.Name = "tbs"
        Me.tbs.SelectedIndex = 0
        Me.tbs.Size = New System.Drawing.Size(704, 416)
        Me.tbs.TabIndex = 0
        '
        'tabProgram
        '
        Me.tabProgram.Controls.Add(Me.txtProgUser)
        Me.tabProgram.Controls.Add(Me.lblProgUser)
        Me.tabProgram.Controls.Add(Me.txtProgCommon)
        Me.tabProgram.Controls.Add(Me.lblProgCommon)
        Me.tabProgram.Controls.Add(Me.txtProgProvider)
        Me.tabProgram.Controls.Add(Me.lblProgProvider)
        Me.tabProgram.Controls.Add(Me.txtProgEmLimit)
        Me.tabProgram.Controls.Add(Me.lblProgEmLimit)
        Me.tabProgram.Controls.Add(Me.txtProgEdition)
        Me.tabProgram.Controls.Add(Me.lblProgEdition)
        Me.tabProgram.Controls.Add(Me.txtProgVersion)
        Me.tabProgram.Controls.Add(Me.lblProgVersion)
        Me.tabProgram.Location = New System.Drawing.Point(4, 22)
        Me.tabProgram.Name = "tabProgram"
        Me.tabProgram.Size = New System.Drawing.Size(696, 390)
        Me.tabProgram.TabIndex = 2
        Me.tabProgram.Text = "Program"
        '
        'txtProgUser
        '
        Me.txtProgUser.Location = New System.Drawing.Point(120, 156)
        Me.txtProgUser.Name = "txtProgUser"
        Me.txtProgUser.ReadOnly = True
        Me.txtProgUser.Size = New System.Drawing.Size(212, 20)
        Me.txtProgUser.TabIndex = 23
        Me.txtProgUser.TabStop = False
        Me.txtProgUser.Text = ""
        '
        'lblProgUser
        '
        Me.lblProgUser.Location = New System.Drawing.Point(24, 160)
        Me.lblProgUser.Name = "lblProgUser"
        Me.lblProgUser.Size = New System.Drawing.Size(92, 16)
        Me.lblProgUser.TabIndex = 22
        Me.lblProgUser.Text = "Current User:"
        '
        'txtProgCommon
        '
        Me.txtProgCommon.Location = New System.Drawing.Point(120, 128)
        Me.txtProgCommon.Name = "txtProgCommon"
        Me.txtProgCommon.ReadOnly = True
        Me.txtProgCommon.Size = New System.Drawing.Size(424, 20)
        Me.txtProgCommon.TabIndex = 21
        Me.txtProgCommon.TabStop = False
        Me.txtProgCommon.Text = ""
        '
        'lblProgCommon
        '
        Me.lblProgCommon.Location = New System.Drawing.Point(24, 132)
        Me.lblProgCommon.Name = "lblProgCommon"
        Me.lblProgCommon.Size = New System.Drawing.Size(92, 16)
        Me.lblProgCommon.TabIndex = 20
        Me.lblProgCommon.Text = "Common Data:"
        '
        'txtProgProvider
        '
        Me.txtProgProvider.Location = New System.Drawing.Point(120, 100)
        Me.txtProgProvider.Name = "txtProgProvider"
        Me.txtProgProvider.ReadOnly = True
        Me.txtProgProvider.Size = New System.Drawing.Size(144, 20)
        Me.txtProgProvider.TabIndex = 19
        Me.txtProgProvider.TabStop = False
        Me.txtProgProvider.Text = ""
        '
        'lblProgProvider
        '
        Me.lblProgProvider.Location = New System.Drawing.Point(24, 104)
        Me.lblProgProvider.Name = "lblProgProvider"
        Me.lblProgProvider.Size = New System.Drawing.Size(92, 16)
        Me.lblProgProvider.TabIndex = 18
        Me.lblProgProvider.Text = "Data Provider:"
        '
        'txtProgEmLimit
        '
        Me.txtProgEmLimit.Location = New System.Drawing.Point(120, 44)
        Me.txtProgEmLimit.Name = "txtProgEmLimit"
        Me.txtProgEmLimit.ReadOnly = True
        Me.txtProgEmLimit.TabIndex = 17
        Me.txtProgEmLimit.TabStop = False
        Me.txtProgEmLimit.Text = ""
        '
        'lblProgEmLimit
        '
        Me.lblProgEmLimit.Location = New System.Drawing.Point(24, 48)
        Me.lblProgEmLimit.Name = "lblProgEmLimit"
        Me.lblProgEmLimit.Size = New System.Drawing.Size(92, 16)
        Me.lblProgEmLimit.TabIndex = 16
        Me.lblProgEmLimit.Text = "Max Employees:"
        '
        'txtProgEdition
        '
        Me.txtProgEdition.Location = New System.Drawing.Point(120, 16)
        Me.txtProgEdition.Name = "txtProgEdition"
        Me.txtProgEdition.ReadOnly = True
        Me.txtProgEdition.Size = New System.Drawing.Size(424, 20)
        Me.txtProgEdition.TabIndex = 15
        Me.txtProgEdition.TabStop = False
        Me.txtProgEdition.Text = ""
        '
        'lblProgEdition
        '
        Me.lblProgEdition.Location = New System.Drawing.Point(24, 20)
        Me.lblProgEdition.Name = "lblProgEdition"
        Me.lblProgEdition.Size = New System.Drawing.Size(92, 16)
        Me.lblProgEdition.TabIndex = 14
        Me.lblProgEdition.Text = "Edition:"
        '
        'txtProgVersion
        '
        Me.txtProgVersion.Location = New System.Drawing.Point(120, 72)
        Me.txtProgVersion.Name = "txtProgVersion"
        Me.txtProgVersion.ReadOnly = True
        Me.txtProgVersion.Size = New System.Drawing.Size(144, 20)
        Me.txtProgVersion.TabIndex = 13
        Me.txtProgVersion.TabStop = False
        Me.txtProgVersion.Text = ""
        '
        'lblProgVersion
        '
        Me.lblProgVersion.Location = New System.Drawing.Point(24, 76)
        Me.lblProgVersion.Name = "lblProgVersion"
        Me.lblProgVersion.Size = New System.Drawing.Size(92, 16)
        Me.lblProgVersion.TabIndex = 12
        Me.lblProgVersion.Text = "Version:"
        '
        'tabCompany
        '
        Me.tabCompany.Controls.Add(Me.txtCoGUID)
        Me.tabCompany.Controls.Add(Me.lblCoGUID)
        Me.tabCompany.Controls.Add(Me.txtCoVersion)
        Me.tabCompany.Controls.Add(Me.lblCoVersion)
        Me.tabCompany.Controls.Add(Me.txtCoDatabase)
        Me.tabCompany.Controls.Add(Me.lblCoDatabase)
        Me.tabCompany.Controls.Add(Me.txtCoName)
        Me.tabCompany.Controls.Add(Me.lblCoName)
        Me.tabCompany.Controls.Add(Me.rpbCoTaxList)
        Me.tabCompany.Controls.Add(Me.rpbCoCmpList)
        Me.tabCompany.Controls.Add(Me.rpbCoDedList)
        Me.tabCompany.Controls.Add(Me.rpbCoDpoList)
        Me.tabCompany.Controls.Add(Me.rpbCoLvList)
        Me.tabCompany.Controls.Add(Me.rpbCoIncList)
        Me.tabCompany.Location = New System.Drawing.Point(4, 22)
        Me.tabCompany.Name = "tabCompany"
        Me.tabCompany.Size = New System.Drawing.Size(696, 390)
        Me.tabCompany.TabIndex = 0
        Me.tabCompany.Text = "Company"
        '
        'txtCoGUID
        '
        Me.txtCoGUID.Location = New System.Drawing.Point(112, 100)
        Me.txtCoGUID.Name = "txtCoGUID"
        Me.txtCoGUID.ReadOnly = True
        Me.txtCoGUID.Size = New System.Drawing.Size(228, 20)
        Me.txtCoGUID.TabIndex = 13
        Me.txtCoGUID.TabStop = False
        Me.txtCoGUID.Text = ""
        '
        'lblCoGUID
        '
        Me.lblCoGUID.Location = New System.Drawing.Point(16, 104)
        Me.lblCoGUID.Name = "lblCoGUID"
        Me.lblCoGUID.Size = New System.Drawing.Size(92, 16)
        Me.lblCoGUID.TabIndex = 12
        Me.lblCoGUID.Text = "Remote GUID:"
        '
        'txtCoVersion
        '
        Me.txtCoVersion.Location = New System.Drawing.Point(112, 72)
        Me.txtCoVersion.Name = "txtCoVersion"
        Me.txtCoVersion.ReadOnly = True
        Me.txtCoVersion.Size = New System.Drawing.Size(120, 20)
        Me.txtCoVersion.TabIndex = 11
        Me.txtCoVersion.TabStop = False
        Me.txtCoVersion.Text = ""
        '
        'lblCoVersion
        '
        Me.lblCoVersion.Location = New System.Drawing.Point(16, 76)
        Me.lblCoVersion.Name = "lblCoVersion"
        Me.lblCoVersion.Size = New System.Drawing.Size(92, 16)
        Me.lblCoVersion.TabIndex = 10
        Me.lblCoVersion.Text = "Version:"
        '
        'txtCoDatabase
        '
        Me.txtCoDatabase.Location = New System.Drawing.Point(112, 44)
        Me.txtCoDatabase.Name = "txtCoDatabase"
        Me.txtCoDatabase.ReadOnly = True
        Me.txtCoDatabase.Size = New System.Drawing.Size(328, 20)
        Me.txtCoDatabase.TabIndex = 9
        Me.txtCoDatabase.TabStop = False
        Me.txtCoDatabase.Text = ""
        '
        'lblCoDatabase
        '
        Me.lblCoDatabase.Location = New System.Drawing.Point(16, 48)
        Me.lblCoDatabase.Name = "lblCoDatabase"
        Me.lblCoDatabase.Size = New System.Drawing.Size(92, 16)
        Me.lblCoDatabase.TabIndex = 8
        Me.lblCoDatabase.Text = "Data Base:"
        '
        'txtCoName
        '
        Me.txtCoName.Location = New System.Drawing.Point(112, 16)
        Me.txtCoName.Name = "txtCoName"
        Me.txtCoName.ReadOnly = True
        Me.txtCoName.Size = New System.Drawing.Size(328, 20)
        Me.txtCoName.TabIndex = 7
        Me.txtCoName.TabStop = False
        Me.txtCoName.Text = ""
        '
        'lblCoName
        '
        Me.lblCoName.Location = New System.Drawing.Point(16, 20)
        Me.lblCoName.Name = "lblCoName"
        Me.lblCoName.Size = New System.Drawing.Size(92, 16)
        Me.lblCoName.TabIndex = 6
        Me.lblCoName.Text = "Company Name:"
        '
        'rpbCoTaxList
        '
        Me.rpbCoTaxList.ButtonText = "Taxes && Deductions"
        Me.rpbCoTaxList.CanLayout = False
        Me.rpbCoTaxList.CanSetup = False
        Me.rpbCoTaxList.CaptionText = "Generate a complete list of all company Form 1099 taxes and deductions."
        Me.rpbCoTaxList.Location = New System.Drawing.Point(356, 248)
        Me.rpbCoTaxList.Name = "rpbCoTaxList"
        Me.rpbCoTaxList.Size = New System.Drawing.Size(332, 60)
        Me.rpbCoTaxList.TabIndex = 5
        '
        'rpbCoCmpList
        '
        Me.rpbCoCmpList.ButtonText = "Compensations"
        Me.rpbCoCmpList.CanLayout = False
        Me.rpbCoCmpList.CanSetup = False
        Me.rpbCoCmpList.CaptionText = "Generate a complete list of all company Form 1099 compensations."
        Me.rpbCoCmpList.Location = New System.Drawing.Point(356, 184)
        Me.rpbCoCmpList.Name = "rpbCoCmpList"
        Me.rpbCoCmpList.Size = New System.Drawing.Size(332, 60)
        Me.rpbCoCmpList.TabIndex = 4
        '
        'rpbCoDedList
        '
        Me.rpbCoDedList.ButtonText = "Taxes && Deductions"
        Me.rpbCoDedList.CanLayout = False
        Me.rpbCoDedList.CanSetup = False
        Me.rpbCoDedList.CaptionText = "Generate a complete list of all company payroll taxes and deductions."
        Me.rpbCoDedList.Location = New System.Drawing.Point(8, 248)
        Me.rpbCoDedList.Name = "rpbCoDedList"
        Me.rpbCoDedList.Size = New System.Drawing.Size(332, 60)
        Me.rpbCoDedList.TabIndex = 3
        '
        'rpbCoDpoList
        '
        Me.rpbCoDpoList.ButtonText = "Deposit Types"
        Me.rpbCoDpoList.CanLayout = False
        Me.rpbCoDpoList.CanSetup = False
        Me.rpbCoDpoList.CaptionText = "Generate a complete list of all company Deposit types."
        Me.rpbCoDpoList.Location = New System.Drawing.Point(356, 312)
        Me.rpbCoDpoList.Name = "rpbCoDpoList"
        Me.rpbCoDpoList.Size = New System.Drawing.Size(336, 64)
        Me.rpbCoDpoList.TabIndex = 2
        '
        'rpbCoLvList
        '
        Me.rpbCoLvList.ButtonText = "Leaves Types"
        Me.rpbCoLvList.CanLayout = False
        Me.rpbCoLvList.CanSetup = False
        Me.rpbCoLvList.CaptionText = "Generate a complete list of all company leave types."
        Me.rpbCoLvList.Location = New System.Drawing.Point(8, 312)
        Me.rpbCoLvList.Name = "rpbCoLvList"
        Me.rpbCoLvList.Size = New System.Drawing.Size(336, 64)
        Me.rpbCoLvList.TabIndex = 1
        '
        'rpbCoIncList
        '
        Me.rpbCoIncList.ButtonText = "Incomes"
        Me.rpbCoIncList.CanLayout = False
        Me.rpbCoIncList.CanSetup = False
        Me.rpbCoIncList.CaptionText = "Generate a complete list of all company incomes."
        Me.rpbCoIncList.Location = New System.Drawing.Point(8, 184)
        Me.rpbCoIncList.Name = "rpbCoIncList"
        Me.rpbCoIncList.Size = New System.Drawing.Size(336, 60)
        Me.rpbCoIncList.TabIndex = 0
        '
        'tabEmployees
        '
        Me.tabEmployees.Controls.Add(Me.rpbEmDedList)
        Me.tabEmployees.Controls.Add(Me.rpbEmIncList)
        Me.tabEmployees.Controls.Add(Me.chkEmArchive)
        Me.tabEmployees.Controls.Add(Me.chkEmInactive)
        Me.tabEmployees.Controls.Add(Me.lstEm)
        Me.tabEmployees.Location = New System.Drawing.Point(4, 22)
        Me.tabEmployees.Name = "tabEmployees"
        Me.tabEmployees.Size = New System.Drawing.Size(696, 390)
        Me.tabEmployees.TabIndex = 1
        Me.tabEmployees.Text = "Employees"
        '
        'rpbEmDedList
        '
        Me.rpbEmDedList.ButtonText = "Taxes && Deductions"
        Me.rpbEmDedList.CanLayout = False
        Me.rpbEmDedList.CanSetup = False
        Me.rpbEmDedList.CaptionText = "Generate a complete list of an employee's taxes and deductions."
        Me.rpbEmDedList.Location = New System.Drawing.Point(320, 76)
        Me.rpbEmDedList.Name = "rpbEmDedList"
        Me.rpbEmDedList.Size = New System.Drawing.Size(332, 60)
        Me.rpbEmDedList.TabIndex = 12
        '
        'rpbEmIncList
        '
        Me.rpbEmIncList.ButtonText = "Incomes"
        Me.rpbEmIncList.CanLayout = False
        Me.rpbEmIncList.CanSetup = False
        Me.rpbEmIncList.CaptionText = "Generate a complete list of an employee's incomes."
        Me.rpbEmIncList.Location = New System.Drawing.Point(320, 12)
        Me.rpbEmIncList.Name = "rpbEmIncList"
        Me.rpbEmIncList.Size = New System.Drawing.Size(336, 60)
        Me.rpbEmIncList.TabIndex = 11
        '
        'chkEmArchive
        '
        Me.chkEmArchive.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkEmArchive.Location = New System.Drawing.Point(28, 356)
        Me.chkEmArchive.Name = "chkEmArchive"
        Me.chkEmArchive.Size = New System.Drawing.Size(244, 16)
        Me.chkEmArchive.TabIndex = 10
        Me.chkEmArchive.Text = "Include Archive Employees"
        '
        'chkEmInactive
        '
        Me.chkEmInactive.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkEmInactive.Location = New System.Drawing.Point(28, 336)
        Me.chkEmInactive.Name = "chkEmInactive"
        Me.chkEmInactive.Size = New System.Drawing.Size(244, 16)
        Me.chkEmInactive.TabIndex = 9
        Me.chkEmInactive.Text = "Include Inactive Employees"
        '
        'lstEm
        '
        Me.lstEm.Location = New System.Drawing.Point(28, 16)
        Me.lstEm.Name = "lstEm"
        Me.lstEm.Size = New System.Drawing.Size(244, 316)
        Me.lstEm.TabIndex = 8
        '
        'tabPayroll
        '
        Me.tabPayroll.Controls.Add(Me.lblPyRecordNumber)
        Me.tabPayroll.Controls.Add(Me.txtPy)
        Me.tabPayroll.Controls.Add(Me.lblPyRecords)
        Me.tabPayroll.Controls.Add(Me.lblPyDates)
        Me.tabPayroll.Controls.Add(Me.lblPyEmployees)
        Me.tabPayroll.Controls.Add(Me.chkPyActiveOnly)
        Me.tabPayroll.Controls.Add(Me.lstPyRecords)
        Me.tabPayroll.Controls.Add(Me.lstPyDates)
        Me.tabPayroll.Controls.Add(Me.rpbPy)
        Me.tabPayroll.Controls.Add(Me.chkPyInactive)
        Me.tabPayroll.Controls.Add(Me.lstPyEmployees)
        Me.tabPayroll.Location = New System.Drawing.Point(4, 22)
        Me.tabPayroll.Name = "tabPayroll"
        Me.tabPayroll.Size = New System.Drawing.Size(696, 390)
        Me.tabPayroll.TabIndex = 3
        Me.tabPayroll.Text = "Payroll Records"
        '
        'lblPyRecordNumber
        '
        Me.lblPyRecordNumber.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPyRecordNumber.Location = New System.Drawing.Point(496, 248)
        Me.lblPyRecordNumber.Name = "lblPyRecordNumber"
        Me.lblPyRecordNumber.Size = New System.Drawing.Size(144, 16)
        Me.lblPyRecordNumber.TabIndex = 20
        Me.lblPyRecordNumber.Text = "Record Number:"
        '
        'txtPy
        '
        Me.txtPy.Location = New System.Drawing.Point(492, 264)
        Me.txtPy.Name = "txtPy"
        Me.txtPy.Size = New System.Drawing.Size(148, 20)
        Me.txtPy.TabIndex = 19
        Me.txtPy.Text = ""
        '
        'lblPyRecords
        '
        Me.lblPyRecords.Location = New System.Drawing.Point(496, 16)
        Me.lblPyRecords.Name = "lblPyRecords"
        Me.lblPyRecords.Size = New System.Drawing.Size(136, 16)
        Me.lblPyRecords.TabIndex = 18
        Me.lblPyRecords.Text = "Payroll Record Numbers:"
        '
        'lblPyDates
        '
        Me.lblPyDates.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPyDates.Location = New System.Drawing.Point(316, 16)
        Me.lblPyDates.Name = "lblPyDates"
        Me.lblPyDates.Size = New System.Drawing.Size(160, 16)
        Me.lblPyDates.TabIndex = 17
        Me.lblPyDates.Text = "Pay Date:"
        '
        'lblPyEmployees
        '
        Me.lblPyEmployees.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPyEmployees.Location = New System.Drawing.Point(56, 16)
        Me.lblPyEmployees.Name = "lblPyEmployees"
        Me.lblPyEmployees.Size = New System.Drawing.Size(236, 16)
        Me.lblPyEmployees.TabIndex = 16
        Me.lblPyEmployees.Text = "Employee:"
        '
        'chkPyActiveOnly
        '
        Me.chkPyActiveOnly.Checked = True
        Me.chkPyActiveOnly.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPyActiveOnly.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkPyActiveOnly.Location = New System.Drawing.Point(492, 212)
        Me.chkPyActiveOnly.Name = "chkPyActiveOnly"
        Me.chkPyActiveOnly.Size = New System.Drawing.Size(148, 16)
        Me.chkPyActiveOnly.TabIndex = 15
        Me.chkPyActiveOnly.Text = "Active Records Only"
        '
        'lstPyRecords
        '
        Me.lstPyRecords.Location = New System.Drawing.Point(492, 32)
        Me.lstPyRecords.Name = "lstPyRecords"
        Me.lstPyRecords.Size = New System.Drawing.Size(148, 173)
        Me.lstPyRecords.TabIndex = 14
        '
        'lstPyDates
        '
        Me.lstPyDates.Location = New System.Drawing.Point(312, 32)
        Me.lstPyDates.Name = "lstPyDates"
        Me.lstPyDates.Size = New System.Drawing.Size(164, 251)
        Me.lstPyDates.TabIndex = 13
        '
        'rpbPy
        '
        Me.rpbPy.ButtonText = "Payroll Record"
        Me.rpbPy.CanLayout = False
        Me.rpbPy.CanSetup = False
        Me.rpbPy.CaptionText = "Generate a complete report of all data in a specific payroll record."
        Me.rpbPy.Enabled = False
        Me.rpbPy.Location = New System.Drawing.Point(312, 292)
        Me.rpbPy.Name = "rpbPy"
        Me.rpbPy.Size = New System.Drawing.Size(332, 60)
        Me.rpbPy.TabIndex = 12
        '
        'chkPyInactive
        '
        Me.chkPyInactive.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkPyInactive.Location = New System.Drawing.Point(52, 352)
        Me.chkPyInactive.Name = "chkPyInactive"
        Me.chkPyInactive.Size = New System.Drawing.Size(244, 16)
        Me.chkPyInactive.TabIndex = 11
        Me.chkPyInactive.Text = "Include Inactive Employees"
        '
        'lstPyEmployees
        '
        Me.lstPyEmployees.Location = New System.Drawing.Point(52, 32)
        Me.lstPyEmployees.Name = "lstPyEmployees"
        Me.lstPyEmployees.Size = New System.Drawing.Size(244, 316)
        Me.lstPyEmployees.TabIndex = 10
        '
        'tabRecipients
        '
        Me.tabRecipients.Controls.Add(Me.rpbRcTaxList)
        Me.tabRecipients.Controls.Add(Me.rpbRcCmpList)
        Me.tabRecipients.Controls.Add(Me.chkRcArchive)
        Me.tabRecipients.Controls.Add(Me.chkRcInactive)
        Me.tabRecipients.Controls.Add(Me.lstRc)
        Me.tabRecipients.Location = New System.Drawing.Point(4, 22)
        Me.tabRecipients.Name = "tabRecipients"
        Me.tabRecipients.Size = New System.Drawing.Size(696, 390)
        Me.tabRecipients.TabIndex = 4
        Me.tabRecipients.Text = "Recipients"
        '
        'rpbRcTaxList
        '
        Me.rpbRcTaxList.ButtonText = "Taxes && Deductions"
        Me.rpbRcTaxList.CanLayout = False
        Me.rpbRcTaxList.CanSetup = False
        Me.rpbRcTaxList.CaptionText = "Generate a complete list of a recipient's taxes and deductions."
        Me.rpbRcTaxList.Location = New System.Drawing.Point(320, 76)
        Me.rpbRcTaxList.Name = "rpbRcTaxList"
        Me.rpbRcTaxList.Size = New System.Drawing.Size(332, 60)
        Me.rpbRcTaxList.TabIndex = 17
        '
        'rpbRcCmpList
        '
        Me.rpbRcCmpList.ButtonText = "Compensations"
        Me.rpbRcCmpList.CanLayout = False
        Me.rpbRcCmpList.CanSetup = False
        Me.rpbRcCmpList.CaptionText = "Generate a complete list of a recipient's compensations."
        Me.rpbRcCmpList.Location = New System.Drawing.Point(320, 12)
        Me.rpbRcCmpList.Name = "rpbRcCmpList"
        Me.rpbRcCmpList.Size = New System.Drawing.Size(336, 60)
        Me.rpbRcCmpList.TabIndex = 16
        '
        'chkRcArchive
        '
        Me.chkRcArchive.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkRcArchive.Location = New System.Drawing.Point(28, 356)
        Me.chkRcArchive.Name = "chkRcArchive"
        Me.chkRcArchive.Size = New System.Drawing.Size(244, 16)
        Me.chkRcArchive.TabIndex = 15
        Me.chkRcArchive.Text = "Include Archive Recipients"
        '
        'chkRcInactive
        '
        Me.chkRcInactive.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkRcInactive.Location = New System.Drawing.Point(28, 336)
        Me.chkRcInactive.Name = "chkRcInactive"
        Me.chkRcInactive.Size = New System.Drawing.Size(244, 16)
        Me.chkRcInactive.TabIndex = 14
        Me.chkRcInactive.Text = "Include Inactive Recipients"
        '
        'lstRc
        '
        Me.lstRc.Location = New System.Drawing.Point(28, 16)
        Me.lstRc.Name = "lstRc"
        Me.lstRc.Size = New System.Drawing.Size(244, 316)
        Me.lstRc.TabIndex = 13
        '
        'tab1099
        '
        Me.tab1099.Controls.Add(Me.lblPaRecordNumber)
        Me.tab1099.Controls.Add(Me.txtPa)
        Me.tab1099.Controls.Add(Me.lblPaRecords)
        Me.tab1099.Controls.Add(Me.lblPaDates)
        Me.tab1099.Controls.Add(Me.lblPaRecipients)
        Me.tab1099.Controls.Add(Me.chkPaActiveOnly)
        Me.tab1099.Controls.Add(Me.lstPaRecords)
        Me.tab1099.Controls.Add(Me.lstPaDates)
        Me.tab1099.Controls.Add(Me.rpbPa)
        Me.tab1099.Controls.Add(Me.chkPaInactive)
        Me.tab1099.Controls.Add(Me.lstPaRecipients)
        Me.tab1099.Location = New System.Drawing.Point(4, 22)
        Me.tab1099.Name = "tab1099"
        Me.tab1099.Size = New System.Drawing.Size(696, 390)
        Me.tab1099.TabIndex = 5
        Me.tab1099.Text = "Form 1099 Records"
        '
        'lblPaRecordNumber
        '
        Me.lblPaRecordNumber.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPaRecordNumber.Location = New System.Drawing.Point(496, 248)
        Me.lblPaRecordNumber.Name = "lblPaRecordNumber"
        Me.lblPaRecordNumber.Size = New System.Drawing.Size(144, 16)
        Me.lblPaRecordNumber.TabIndex = 31
        Me.lblPaRecordNumber.Text = "Record Number:"
        '
        'txtPa
        '
        Me.txtPa.Location = New System.Drawing.Point(492, 264)
        Me.txtPa.Name = "txtPa"
        Me.txtPa.Size = New System.Drawing.Size(148, 20)
        Me.txtPa.TabIndex = 30
        Me.txtPa.Text = ""
        '
        'lblPaRecords
        '
        Me.lblPaRecords.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPaRecords.Location = New System.Drawing.Point(496, 16)
        Me.lblPaRecords.Name = "lblPaRecords"
        Me.lblPaRecords.Size = New System.Drawing.Size(144, 16)
        Me.lblPaRecords.TabIndex = 29
        Me.lblPaRecords.Text = "Form 1099 Record Numbers:"
        '
        'lblPaDates
        '
        Me.lblPaDates.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPaDates.Location = New System.Drawing.Point(316, 16)
        Me.lblPaDates.Name = "lblPaDates"
        Me.lblPaDates.Size = New System.Drawing.Size(160, 16)
        Me.lblPaDates.TabIndex = 28
        Me.lblPaDates.Text = "Pay Date:"
        '
        'lblPaRecipients
        '
        Me.lblPaRecipients.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPaRecipients.Location = New System.Drawing.Point(56, 16)
        Me.lblPaRecipients.Name = "lblPaRecipients"
        Me.lblPaRecipients.Size = New System.Drawing.Size(236, 16)
        Me.lblPaRecipients.TabIndex = 27
        Me.lblPaRecipients.Text = "Recipient:"
        '
        'chkPaActiveOnly
        '
        Me.chkPaActiveOnly.Checked = True
        Me.chkPaActiveOnly.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPaActiveOnly.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkPaActiveOnly.Location = New System.Drawing.Point(492, 212)
        Me.chkPaActiveOnly.Name = "chkPaActiveOnly"
        Me.chkPaActiveOnly.Size = New System.Drawing.Size(148, 16)
        Me.chkPaActiveOnly.TabIndex = 26
        Me.chkPaActiveOnly.Text = "Active records only."
        '
        'lstPaRecords
        '
        Me.lstPaRecords.Location = New System.Drawing.Point(492, 32)
        Me.lstPaRecords.Name = "lstPaRecords"
        Me.lstPaRecords.Size = New System.Drawing.Size(148, 173)
        Me.lstPaRecords.TabIndex = 25
        '
        'lstPaDates
        '
        Me.lstPaDates.Location = New System.Drawing.Point(312, 32)
        Me.lstPaDates.Name = "lstPaDates"
        Me.lstPaDates.Size = New System.Drawing.Size(164, 251)
        Me.lstPaDates.TabIndex = 24
        '
        'rpbPa
        '
        Me.rpbPa.ButtonText = "Payroll Record"
        Me.rpbPa.CanLayout = False
        Me.rpbPa.CanSetup = False
        Me.rpbPa.CaptionText = "Generate a complete report of all data in a specific Form 1099 record."
        Me.rpbPa.Enabled = False
        Me.rpbPa.Location = New System.Drawing.Point(312, 292)
        Me.rpbPa.Name = "rpbPa"
        Me.rpbPa.Size = New System.Drawing.Size(332, 60)
        Me.rpbPa.TabIndex = 23
        '
        'chkPaInactive
        '
        Me.chkPaInactive.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkPaInactive.Location = New System.Drawing.Point(52, 352)
        Me.chkPaInactive.Name = "chkPaInactive"
        Me.chkPaInactive.Size = New System.Drawing.Size(244, 16)
        Me.chkPaInactive.TabIndex = 22
        Me.chkPaInactive.Text = "Include inactive recipients."
        '
        'lstPaRecipients
        '
        Me.lstPaRecipients.Location = New System.Drawing.Point(52, 32)
        Me.lstPaRecipients.Name = "lstPaRecipients"
        Me.lstPaRecipients.Size = New System.Drawing.Size(244, 316)
        Me.lstPaRecipients.TabIndex = 21
        '
        'tabAction
        '
        Me.tabAction.Controls.Add(Me.rpbAction_Time)
        Me.tabAction.Controls.Add(Me.rpbAction_Log)
        Me.tabAction.Controls.Add(Me.rpbAction_SendMsg)
        Me.tabAction.Controls.Add(Me.rpbAction_DD)
        Me.tabAction.Controls.Add(Me.rpbAction_WAIIF)
        Me.tabAction.Controls.Add(Me.rpbAction_Clean)
        Me.tabAction.Controls.Add(Me.rpbAction_Utility)
        Me.tabAction.Location = New System.Drawing.Point(4, 22)
        Me.tabAction.Name = "tabAction"
        Me.tabAction.Size = New System.Drawing.Size(696, 390)
        Me.tabAction.TabIndex = 6
        Me.tabAction.Text = "Actions"
        '
        'rpbAction_Time
        '
        Me.rpbAction_Time.ButtonText = "Modified Time Data..."
        Me.rpbAction_Time.CanLayout = False
        Me.rpbAction_Time.CanSetup = False
        Me.rpbAction_Time.CaptionText = "Remove time sheet data associated with modified payroll records."
        Me.rpbAction_Time.Location = New System.Drawing.Point(352, 140)
        Me.rpbAction_Time.Name = "rpbAction_Time"
        Me.rpbAction_Time.Size = New System.Drawing.Size(336, 60)
        Me.rpbAction_Time.TabIndex = 5
        '
        'rpbAction_Log
        '
        Me.rpbAction_Log.ButtonText = "Tech Log"
        Me.rpbAction_Log.CanLayout = True
        Me.rpbAction_Log.CanSetup = True
        Me.rpbAction_Log.CaptionText = "View the technical details log, and optionally email it to RenbeTix."
        Me.rpbAction_Log.Location = New System.Drawing.Point(352, 204)
        Me.rpbAction_Log.Name = "rpbAction_Log"
        Me.rpbAction_Log.Size = New System.Drawing.Size(336, 60)
        Me.rpbAction_Log.TabIndex = 6
        '
        'rpbAction_SendMsg
        '
        Me.rpbAction_SendMsg.ButtonText = "Email RenbeTix..."
        Me.rpbAction_SendMsg.CanLayout = False
        Me.rpbAction_SendMsg.CanSetup = False
        Me.rpbAction_SendMsg.CaptionText = "Send email  to RenbeTix Tech Support, optionally including a backup."
        Me.rpbAction_SendMsg.Location = New System.Drawing.Point(8, 140)
        Me.rpbAction_SendMsg.Name = "rpbAction_SendMsg"
        Me.rpbAction_SendMsg.Size = New System.Drawing.Size(336, 60)
        Me.rpbAction_SendMsg.TabIndex = 2
        '
        'rpbAction_DD
        '
        Me.rpbAction_DD.ButtonText = "Direct Deposit Check"
        Me.rpbAction_DD.CanLayout = False
        Me.rpbAction_DD.CanSetup = False
        Me.rpbAction_DD.CaptionText = "Check employee's setup for ambiguous order of direct deposit accounts."
        Me.rpbAction_DD.Location = New System.Drawing.Point(352, 76)
        Me.rpbAction_DD.Name = "rpbAction_DD"
        Me.rpbAction_DD.Size = New System.Drawing.Size(336, 60)
        Me.rpbAction_DD.TabIndex = 4
        '
        'rpbAction_WAIIF
        '
        Me.rpbAction_WAIIF.ButtonText = "Washington IIF Fix"
        Me.rpbAction_WAIIF.CanLayout = False
        Me.rpbAction_WAIIF.CanSetup = False
        Me.rpbAction_WAIIF.CaptionText = "Fix rounding issue in Washington state payroll records with IIF based on jobs."
        Me.rpbAction_WAIIF.Location = New System.Drawing.Point(352, 12)
        Me.rpbAction_WAIIF.Name = "rpbAction_WAIIF"
        Me.rpbAction_WAIIF.Size = New System.Drawing.Size(336, 60)
        Me.rpbAction_WAIIF.TabIndex = 3
        '
        'rpbAction_Clean
        '
        Me.rpbAction_Clean.ButtonText = "Remove Records"
        Me.rpbAction_Clean.CanLayout = False
        Me.rpbAction_Clean.CanSetup = False
        Me.rpbAction_Clean.CaptionText = "Permanently remove all modified, voided, or deleted records."
        Me.rpbAction_Clean.Location = New System.Drawing.Point(8, 76)
        Me.rpbAction_Clean.Name = "rpbAction_Clean"
        Me.rpbAction_Clean.Size = New System.Drawing.Size(336, 60)
        Me.rpbAction_Clean.TabIndex = 1
        '
        'rpbAction_Utility
        '
        Me.rpbAction_Utility.ButtonText = "Utility Program"
        Me.rpbAction_Utility.CanLayout = False
        Me.rpbAction_Utility.CanSetup = False
        Me.rpbAction_Utility.CaptionText = "Run the utility program."
        Me.rpbAction_Utility.Location = New System.Drawing.Point(8, 12)
        Me.rpbAction_Utility.Name = "rpbAction_Utility"
        Me.rpbAction_Utility.Size = New System.Drawing.Size(336, 60)
        Me.rpbAction_Utility.TabIndex = 0
        '
        'tabUpdates
        '
        Me.tabUpdates.Controls.Add(Me.btnUp3_06_0103)
        Me.tabUpdates.Controls.Add(Me.btnUp3_06_0102)
        Me.tabUpdates.Controls.Add(Me.btnUp3_06_0028)
        Me.tabUpdates.Controls.Add(Me.btnUp3_06_0025)
        Me.tabUpdates.Controls.Add(Me.btnUp3_06_0022)
        Me.tabUpdates.Controls.Add(Me.btnUp3_06_0013)
        Me.tabUpdates.Controls.Add(Me.btnUp3_06_0008)
        Me.tabUpdates.Controls.Add(Me.btnUp3_06_0002)
        Me.tabUpdates.Location = New System.Drawing.Point(4, 22)
        Me.tabUpdates.Name = "tabUpdates"
        Me.tabUpdates.Size = New System.Drawing.Size(696, 390)
        Me.tabUpdates.TabIndex = 8
        Me.tabUpdates.Text = "Updates"
        '
        'btnUp3_06_0102
        '
        Me.btnUp3_06_0102.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnUp3_06_0102.Location = New System.Drawing.Point(136, 20)
        Me.btnUp3_06_0102.Name = "btnUp3_06_0102"
        Me.btnUp3_06_0102.Size = New System.Drawing.Size(96, 24)
        Me.btnUp3_06_0102.TabIndex = 16
        Me.btnUp3_06_0102.Text = "3.06.0102"
        '
        'btnUp3_06_0028
        '
        Me.btnUp3_06_0028.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnUp3_06_0028.Location = New System.Drawing.Point(20, 180)
        Me.btnUp3_06_0028.Name = "btnUp3_06_0028"
        Me.btnUp3_06_0028.Size = New System.Drawing.Size(96, 24)
        Me.btnUp3_06_0028.TabIndex = 15
        Me.btnUp3_06_0028.Text = "3.06.0028"
        '
        'btnUp3_06_0025
        '
        Me.btnUp3_06_0025.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnUp3_06_0025.Location = New System.Drawing.Point(20, 148)
        Me.btnUp3_06_0025.Name = "btnUp3_06_0025"
        Me.btnUp3_06_0025.Size = New System.Drawing.Size(96, 24)
        Me.btnUp3_06_0025.TabIndex = 14
        Me.btnUp3_06_0025.Text = "3.06.0025"
        '
        'btnUp3_06_0022
        '
        Me.btnUp3_06_0022.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnUp3_06_0022.Location = New System.Drawing.Point(20, 116)
        Me.btnUp3_06_0022.Name = "btnUp3_06_0022"
        Me.btnUp3_06_0022.Size = New System.Drawing.Size(96, 24)
        Me.btnUp3_06_0022.TabIndex = 13
        Me.btnUp3_06_0022.Text = "3.06.0022"
        '
        'btnUp3_06_0013
        '
        Me.btnUp3_06_0013.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnUp3_06_0013.Location = New System.Drawing.Point(20, 84)
        Me.btnUp3_06_0013.Name = "btnUp3_06_0013"
        Me.btnUp3_06_0013.Size = New System.Drawing.Size(96, 24)
        Me.btnUp3_06_0013.TabIndex = 12
        Me.btnUp3_06_0013.Text = "3.06.0013"
        '
        'btnUp3_06_0008
        '
        Me.btnUp3_06_0008.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnUp3_06_0008.Location = New System.Drawing.Point(20, 52)
        Me.btnUp3_06_0008.Name = "btnUp3_06_0008"
        Me.btnUp3_06_0008.Size = New System.Drawing.Size(96, 24)
        Me.btnUp3_06_0008.TabIndex = 11
        Me.btnUp3_06_0008.Text = "3.06.0008"
        '
        'btnUp3_06_0002
        '
        Me.btnUp3_06_0002.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnUp3_06_0002.Location = New System.Drawing.Point(20, 20)
        Me.btnUp3_06_0002.Name = "btnUp3_06_0002"
        Me.btnUp3_06_0002.Size = New System.Drawing.Size(96, 24)
        Me.btnUp3_06_0002.TabIndex = 10
        Me.btnUp3_06_0002.Text = "3.06.0002"
        '
        'tabForms
        '
        Me.tabForms.Controls.Add(Me.lblForms)
        Me.tabForms.Controls.Add(Me.btnForms)
        Me.tabForms.Controls.Add(Me.lstForms)
        Me.tabForms.Location = New System.Drawing.Point(4, 22)
        Me.tabForms.Name = "tabForms"
        Me.tabForms.Size = New System.Drawing.Size(696, 390)
        Me.tabForms.TabIndex = 7
        Me.tabForms.Text = "Forms"
        '
        'lblForms
        '
        Me.lblForms.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblForms.Location = New System.Drawing.Point(28, 12)
        Me.lblForms.Name = "lblForms"
        Me.lblForms.Size = New System.Drawing.Size(300, 16)
        Me.lblForms.TabIndex = 8
        Me.lblForms.Text = "Available Forms:"
        '
        'btnForms
        '
        Me.btnForms.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnForms.Location = New System.Drawing.Point(344, 32)
        Me.btnForms.Name = "btnForms"
        Me.btnForms.Size = New System.Drawing.Size(96, 24)
        Me.btnForms.TabIndex = 7
        Me.btnForms.Text = "Print Form"
        '
        'lstForms
        '
        Me.lstForms.Location = New System.Drawing.Point(24, 28)
        Me.lstForms.Name = "lstForms"
        Me.lstForms.Size = New System.Drawing.Size(300, 342)
        Me.lstForms.TabIndex = 6
        '
        'tabReports
        '
        Me.tabReports.Controls.Add(Me.rpbPD_Totals)
        Me.tabReports.Controls.Add(Me.rpbPD_Paydates)
        Me.tabReports.Location = New System.Drawing.Point(4, 22)
        Me.tabReports.Name = "tabReports"
        Me.tabReports.Size = New System.Drawing.Size(696, 390)
        Me.tabReports.TabIndex = 9
        Me.tabReports.Text = "Test Reports"
        '
        'rpbPD_Totals
        '
        Me.rpbPD_Totals.ButtonText = "Totals..."
        Me.rpbPD_Totals.CanLayout = True
        Me.rpbPD_Totals.CanSetup = True
        Me.rpbPD_Totals.CaptionText = ""
        Me.rpbPD_Totals.Location = New System.Drawing.Point(16, 316)
        Me.rpbPD_Totals.Name = "rpbPD_Totals"
        Me.rpbPD_Totals.Size = New System.Drawing.Size(332, 60)
        Me.rpbPD_Totals.TabIndex = 4
        '
        'rpbPD_Paydates
        '
        Me.rpbPD_Paydates.ButtonText = "Pay Dates"
        Me.rpbPD_Paydates.CanLayout = True
        Me.rpbPD_Paydates.CanSetup = False
        Me.rpbPD_Paydates.CaptionText = ""
        Me.rpbPD_Paydates.Location = New System.Drawing.Point(16, 252)
        Me.rpbPD_Paydates.Name = "rpbPD_Paydates"
        Me.rpbPD_Paydates.Size = New System.Drawing.Size(332, 60)
        Me.rpbPD_Paydates.TabIndex = 3
        '
        'btnClose
        '
        Me.btnClose.CausesValidation = False
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClose.Location = New System.Drawing.Point(616, 436)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(96, 24)
        Me.btnClose.TabIndex = 1
        Me.btnClose.Text = "Close"
        '
        'btnUp3_06_0103
        '
        Me.btnUp3_06_0103.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnUp3_06_0103.Location = New System.Drawing.Point(136, 52)
        Me.btnUp3_06_0103.Name = "btnUp3_06_0103"
        Me.btnUp3_06_0103.Size = New System.Drawing.Size(96, 24)
        Me.btnUp3_06_0103.TabIndex = 17
        Me.btnUp3_06_0103.Text = "3.06.0103"
        '
        'frmTechSupport
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(730, 468)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.tbs)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmTechSupport"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " Tech Support"
        Me.tbs.ResumeLayout(False)
        Me.tabProgram.ResumeLayout(False)
        Me.tabCompany.ResumeLayout(False)
        Me.tabEmployees.ResumeLayout(False)
        Me.tabPayroll.ResumeLayout(False)
        Me.tabRecipients.ResumeLayout(False)
        Me.tab1099.ResumeLayout(False)
        Me.tabAction.ResumeLayout(False)
        Me.tabUpdates.ResumeLayout(False)
        Me.tabForms.ResumeLayout(False)
        Me.tabReports.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
