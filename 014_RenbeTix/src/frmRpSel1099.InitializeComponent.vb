Partial Public Class frmRpSel1099
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.tbs = New System.Windows.Forms.TabControl()
        Me.tabPayDate = New System.Windows.Forms.TabPage()
        Me.rpbPD_GeneralLedger_Dept = New Controls.ReportButton()
        Me.rpbPD_Details = New Controls.ReportButton()
        Me.rpbPD_Summary = New Controls.ReportButton()
        Me.rpbPD_Deposit = New Controls.ReportButton()
        Me.rpbPD_Records = New Controls.ReportButton()
        Me.rpbPD_Totals = New Controls.ReportButton()
        Me.rpbPD_GeneralLedger = New Controls.ReportButton()
        Me.rpbPD_CheckRegister = New Controls.ReportButton()
        Me.rpbPD_PayDates = New Controls.ReportButton()
        Me.tabTax = New System.Windows.Forms.TabPage()
        Me.rpbTX_LiabilityByTax = New Controls.ReportButton()
        Me.rpbTX_LiabilityByDeposit = New Controls.ReportButton()
        Me.rpbTX_Status = New Controls.ReportButton()
        Me.rpbTX_Form1099R = New Controls.ReportButton()
        Me.rpbTX_Form1099INT = New Controls.ReportButton()
        Me.rpbTX_Form1099DIV = New Controls.ReportButton()
        Me.rpbTX_Form1099MISC = New Controls.ReportButton()
        Me.rpbTX_Form1096 = New Controls.ReportButton()
        Me.rpbTX_Form945 = New Controls.ReportButton()
        Me.tabSummary = New System.Windows.Forms.TabPage()
        Me.lblSM = New System.Windows.Forms.Label()
        Me.rpbSM_ByRecipient1 = New Controls.ReportButton()
        Me.rpbSM_ByRecipient0 = New Controls.ReportButton()
        Me.rpbSM_User3 = New Controls.ReportButton()
        Me.rpbSM_User2 = New Controls.ReportButton()
        Me.rpbSM_User1 = New Controls.ReportButton()
        Me.rpbSM_Overview = New Controls.ReportButton()
        Me.rpbSM_User0 = New Controls.ReportButton()
        Me.tabCombined = New System.Windows.Forms.TabPage()
        Me.rpbCM_User3 = New Controls.ReportButton()
        Me.rpbCM_User2 = New Controls.ReportButton()
        Me.rpbCM_User1 = New Controls.ReportButton()
        Me.rpbCM_User0 = New Controls.ReportButton()
        Me.rpbCM_Overview = New Controls.ReportButton()
        Me.tabManagement = New System.Windows.Forms.TabPage()
        Me.rpbMN_User3 = New Controls.ReportButton()
        Me.rpbMN_User2 = New Controls.ReportButton()
        Me.rpbMN_User1 = New Controls.ReportButton()
        Me.rpbMN_User0 = New Controls.ReportButton()
        Me.rpbMN_Terminated = New Controls.ReportButton()
        Me.rpbMN_BirthdayList = New Controls.ReportButton()
        Me.rpbMN_AddressList = New Controls.ReportButton()
        Me.tabDepartment = New System.Windows.Forms.TabPage()
        Me.rpbDP_User5 = New Controls.ReportButton()
        Me.rpbDP_User4 = New Controls.ReportButton()
        Me.rpbDP_User3 = New Controls.ReportButton()
        Me.rpbDP_User2 = New Controls.ReportButton()
        Me.rpbDP_User1 = New Controls.ReportButton()
        Me.rpbDP_User0 = New Controls.ReportButton()
        Me.rpbDP_JobCodeOverview = New Controls.ReportButton()
        Me.rpbDP_DepartmentOverview = New Controls.ReportButton()
        Me.tbsOther = New System.Windows.Forms.TabPage()
        Me.rpbCoAddress = New Controls.ReportButton()
        Me.rpbOT_RcNotes = New Controls.ReportButton()
        Me.rpbOT_RcSetup = New Controls.ReportButton()
        Me.rpbOT_Abbreviations = New Controls.ReportButton()
        Me.rpbOT_CoNotes = New Controls.ReportButton()
        Me.rpbOT_CoList = New Controls.ReportButton()
        Me.tabStack = New System.Windows.Forms.TabPage()
        Me.btnStackDelete = New System.Windows.Forms.Button()
        Me.btnStackModify = New System.Windows.Forms.Button()
        Me.btnStackAdd = New System.Windows.Forms.Button()
        Me.btnStackRun = New System.Windows.Forms.Button()
        Me.lstStack = New System.Windows.Forms.ListBox()
        Me.lblStackList = New System.Windows.Forms.Label()
        Me.lblStackName = New System.Windows.Forms.Label()
        Me.cboStack = New System.Windows.Forms.ComboBox()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.tbs.SuspendLayout()
        Me.tabPayDate.SuspendLayout()
        Me.tabTax.SuspendLayout()
        Me.tabSummary.SuspendLayout()
        Me.tabCombined.SuspendLayout()
        Me.tabManagement.SuspendLayout()
        Me.tabDepartment.SuspendLayout()
        Me.tbsOther.SuspendLayout()
        Me.tabStack.SuspendLayout()
        Me.SuspendLayout()
        '
        'tbs
        '
        Me.tbs.Controls.Add(Me.tabPayDate)
        Me.tbs.Controls.Add(Me.tabTax)
        Me.tbs.Controls.Add(Me.tabSummary)
        Me.tbs.Controls.Add(Me.tabCombined)
        Me.tbs.Controls.Add(Me.tabManagement)
        Me.tbs.Controls.Add(Me.tabDepartment)
        Me.tbs.Controls.Add(Me.tbsOther)
        Me.tbs.Controls.Add(Me.tabStack)
        Me.tbs.Location = New System.Drawing.Point(12, 4)
        Me.tbs.Multiline = True
        Me.tbs.Name = "tbs"
        Me.tbs.SelectedIndex = 0
        Me.tbs.Size = New System.Drawing.Size(700, 412)
        Me.tbs.SizeMode = System.Windows.Forms.TabSizeMode.FillToRight
        Me.tbs.TabIndex = 0
        '
        'tabPayDate
        '
        Me.tabPayDate.Controls.Add(Me.rpbPD_GeneralLedger_Dept)
        Me.tabPayDate.Controls.Add(Me.rpbPD_Details)
        Me.tabPayDate.Controls.Add(Me.rpbPD_Summary)
        Me.tabPayDate.Controls.Add(Me.rpbPD_Deposit)
        Me.tabPayDate.Controls.Add(Me.rpbPD_Records)
        Me.tabPayDate.Controls.Add(Me.rpbPD_Totals)
        Me.tabPayDate.Controls.Add(Me.rpbPD_GeneralLedger)
        Me.tabPayDate.Controls.Add(Me.rpbPD_CheckRegister)
        Me.tabPayDate.Controls.Add(Me.rpbPD_PayDates)
        Me.tabPayDate.Location = New System.Drawing.Point(4, 40)
        Me.tabPayDate.Name = "tabPayDate"
        Me.tabPayDate.Size = New System.Drawing.Size(692, 368)
        Me.tabPayDate.TabIndex = 0
        Me.tabPayDate.Text = "Pay Date Records"
        '
        'rpbPD_GeneralLedger_Dept
        '
        Me.rpbPD_GeneralLedger_Dept.ButtonText = "GL by Dept/Job..."
        Me.rpbPD_GeneralLedger_Dept.CanLayout = True
        Me.rpbPD_GeneralLedger_Dept.CanSetup = True
        Me.rpbPD_GeneralLedger_Dept.CaptionText = "Generate a general ledger broken down by department or job."
        Me.rpbPD_GeneralLedger_Dept.Location = New System.Drawing.Point(8, 244)
        Me.rpbPD_GeneralLedger_Dept.Name = "rpbPD_GeneralLedger_Dept"
        Me.rpbPD_GeneralLedger_Dept.Size = New System.Drawing.Size(332, 64)
        Me.rpbPD_GeneralLedger_Dept.TabIndex = 4
        Me.rpbPD_GeneralLedger_Dept.Visible = False
        '
        'rpbPD_Details
        '
        Me.rpbPD_Details.ButtonText = "Details..."
        Me.rpbPD_Details.CanLayout = True
        Me.rpbPD_Details.CanSetup = True
        Me.rpbPD_Details.CaptionText = "List complete details of a specific payroll record for an individual recipient."
        Me.rpbPD_Details.Location = New System.Drawing.Point(352, 64)
        Me.rpbPD_Details.Name = "rpbPD_Details"
        Me.rpbPD_Details.Size = New System.Drawing.Size(332, 60)
        Me.rpbPD_Details.TabIndex = 6
        '
        'rpbPD_Summary
        '
        Me.rpbPD_Summary.ButtonText = "Summary..."
        Me.rpbPD_Summary.CanLayout = True
        Me.rpbPD_Summary.CanSetup = True
        Me.rpbPD_Summary.CaptionText = "Summary of each recipient's compensation, taxes, and deductions."
        Me.rpbPD_Summary.Location = New System.Drawing.Point(352, 4)
        Me.rpbPD_Summary.Name = "rpbPD_Summary"
        Me.rpbPD_Summary.Size = New System.Drawing.Size(332, 64)
        Me.rpbPD_Summary.TabIndex = 5
        '
        'rpbPD_Deposit
        '
        Me.rpbPD_Deposit.ButtonText = "Deposit..."
        Me.rpbPD_Deposit.CanLayout = True
        Me.rpbPD_Deposit.CanSetup = False
        Me.rpbPD_Deposit.CaptionText = "Calculate the amount that must be deposited to cover a Form 1099 payroll."
        Me.rpbPD_Deposit.Location = New System.Drawing.Point(8, 124)
        Me.rpbPD_Deposit.Name = "rpbPD_Deposit"
        Me.rpbPD_Deposit.Size = New System.Drawing.Size(332, 60)
        Me.rpbPD_Deposit.TabIndex = 2
        '
        'rpbPD_Records
        '
        Me.rpbPD_Records.ButtonText = "Records..."
        Me.rpbPD_Records.CanLayout = True
        Me.rpbPD_Records.CanSetup = False
        Me.rpbPD_Records.CaptionText = "List Form 1099 records for any period."
        Me.rpbPD_Records.Location = New System.Drawing.Point(352, 124)
        Me.rpbPD_Records.Name = "rpbPD_Records"
        Me.rpbPD_Records.Size = New System.Drawing.Size(332, 60)
        Me.rpbPD_Records.TabIndex = 7
        '
        'rpbPD_Totals
        '
        Me.rpbPD_Totals.ButtonText = "Totals..."
        Me.rpbPD_Totals.CanLayout = True
        Me.rpbPD_Totals.CanSetup = False
        Me.rpbPD_Totals.CaptionText = "Total hours, compensation, taxes, deductions, and net pay."
        Me.rpbPD_Totals.Location = New System.Drawing.Point(8, 64)
        Me.rpbPD_Totals.Name = "rpbPD_Totals"
        Me.rpbPD_Totals.Size = New System.Drawing.Size(332, 60)
        Me.rpbPD_Totals.TabIndex = 1
        '
        'rpbPD_GeneralLedger
        '
        Me.rpbPD_GeneralLedger.ButtonText = "General Ledger..."
        Me.rpbPD_GeneralLedger.CanLayout = True
        Me.rpbPD_GeneralLedger.CanSetup = True
        Me.rpbPD_GeneralLedger.CaptionText = "Generate a general ledger with account numbers and debit or credit amounts."
        Me.rpbPD_GeneralLedger.Location = New System.Drawing.Point(8, 184)
        Me.rpbPD_GeneralLedger.Name = "rpbPD_GeneralLedger"
        Me.rpbPD_GeneralLedger.Size = New System.Drawing.Size(332, 60)
        Me.rpbPD_GeneralLedger.TabIndex = 3
        '
        'rpbPD_CheckRegister
        '
        Me.rpbPD_CheckRegister.ButtonText = "Check Register..."
        Me.rpbPD_CheckRegister.CanLayout = True
        Me.rpbPD_CheckRegister.CanSetup = True
        Me.rpbPD_CheckRegister.CaptionText = "Generate a complete check register."
        Me.rpbPD_CheckRegister.Location = New System.Drawing.Point(352, 184)
        Me.rpbPD_CheckRegister.Name = "rpbPD_CheckRegister"
        Me.rpbPD_CheckRegister.Size = New System.Drawing.Size(332, 60)
        Me.rpbPD_CheckRegister.TabIndex = 8
        '
        'rpbPD_PayDates
        '
        Me.rpbPD_PayDates.ButtonText = "Pay Dates"
        Me.rpbPD_PayDates.CanLayout = True
        Me.rpbPD_PayDates.CanSetup = False
        Me.rpbPD_PayDates.CaptionText = "List all dates with Form 1099 payroll records."
        Me.rpbPD_PayDates.Location = New System.Drawing.Point(8, 4)
        Me.rpbPD_PayDates.Name = "rpbPD_PayDates"
        Me.rpbPD_PayDates.Size = New System.Drawing.Size(332, 60)
        Me.rpbPD_PayDates.TabIndex = 0
        '
        'tabTax
        '
        Me.tabTax.Controls.Add(Me.rpbTX_LiabilityByTax)
        Me.tabTax.Controls.Add(Me.rpbTX_LiabilityByDeposit)
        Me.tabTax.Controls.Add(Me.rpbTX_Status)
        Me.tabTax.Controls.Add(Me.rpbTX_Form1099R)
        Me.tabTax.Controls.Add(Me.rpbTX_Form1099INT)
        Me.tabTax.Controls.Add(Me.rpbTX_Form1099DIV)
        Me.tabTax.Controls.Add(Me.rpbTX_Form1099MISC)
        Me.tabTax.Controls.Add(Me.rpbTX_Form1096)
        Me.tabTax.Controls.Add(Me.rpbTX_Form945)
        Me.tabTax.Location = New System.Drawing.Point(4, 22)
        Me.tabTax.Name = "tabTax"
        Me.tabTax.Size = New System.Drawing.Size(692, 386)
        Me.tabTax.TabIndex = 2
        Me.tabTax.Text = "Tax Reports"
        '
        'rpbTX_LiabilityByTax
        '
        Me.rpbTX_LiabilityByTax.ButtonText = "By Tax..."
        Me.rpbTX_LiabilityByTax.CanLayout = True
        Me.rpbTX_LiabilityByTax.CanSetup = False
        Me.rpbTX_LiabilityByTax.CaptionText = "Display the tax liability for each tax for any period."
        Me.rpbTX_LiabilityByTax.Location = New System.Drawing.Point(8, 124)
        Me.rpbTX_LiabilityByTax.Name = "rpbTX_LiabilityByTax"
        Me.rpbTX_LiabilityByTax.Size = New System.Drawing.Size(332, 64)
        Me.rpbTX_LiabilityByTax.TabIndex = 2
        '
        'rpbTX_LiabilityByDeposit
        '
        Me.rpbTX_LiabilityByDeposit.ButtonText = "By Deposit..."
        Me.rpbTX_LiabilityByDeposit.CanLayout = True
        Me.rpbTX_LiabilityByDeposit.CanSetup = False
        Me.rpbTX_LiabilityByDeposit.CaptionText = "Display the tax liability for each deposit type for any period."
        Me.rpbTX_LiabilityByDeposit.Location = New System.Drawing.Point(8, 64)
        Me.rpbTX_LiabilityByDeposit.Name = "rpbTX_LiabilityByDeposit"
        Me.rpbTX_LiabilityByDeposit.Size = New System.Drawing.Size(332, 64)
        Me.rpbTX_LiabilityByDeposit.TabIndex = 1
        '
        'rpbTX_Status
        '
        Me.rpbTX_Status.ButtonText = "Status"
        Me.rpbTX_Status.CanLayout = True
        Me.rpbTX_Status.CanSetup = False
        Me.rpbTX_Status.CaptionText = "Display the quarterly and annual status of all taxes."
        Me.rpbTX_Status.Location = New System.Drawing.Point(8, 4)
        Me.rpbTX_Status.Name = "rpbTX_Status"
        Me.rpbTX_Status.Size = New System.Drawing.Size(332, 60)
        Me.rpbTX_Status.TabIndex = 0
        '
        'rpbTX_Form1099R
        '
        Me.rpbTX_Form1099R.ButtonText = "Form 1099-R..."
        Me.rpbTX_Form1099R.CanLayout = True
        Me.rpbTX_Form1099R.CanSetup = True
        Me.rpbTX_Form1099R.CaptionText = "Form 1099-R: Distributions from pensions, annuities, and retirement plans."
        Me.rpbTX_Form1099R.Location = New System.Drawing.Point(352, 304)
        Me.rpbTX_Form1099R.Name = "rpbTX_Form1099R"
        Me.rpbTX_Form1099R.Size = New System.Drawing.Size(332, 60)
        Me.rpbTX_Form1099R.TabIndex = 8
        '
        'rpbTX_Form1099INT
        '
        Me.rpbTX_Form1099INT.ButtonText = "Form 1099-INT..."
        Me.rpbTX_Form1099INT.CanLayout = True
        Me.rpbTX_Form1099INT.CanSetup = True
        Me.rpbTX_Form1099INT.CaptionText = "Form 1099-INT: Interest income."
        Me.rpbTX_Form1099INT.Location = New System.Drawing.Point(352, 244)
        Me.rpbTX_Form1099INT.Name = "rpbTX_Form1099INT"
        Me.rpbTX_Form1099INT.Size = New System.Drawing.Size(332, 60)
        Me.rpbTX_Form1099INT.TabIndex = 7
        '
        'rpbTX_Form1099DIV
        '
        Me.rpbTX_Form1099DIV.ButtonText = "Form 1099-DIV..."
        Me.rpbTX_Form1099DIV.CanLayout = True
        Me.rpbTX_Form1099DIV.CanSetup = True
        Me.rpbTX_Form1099DIV.CaptionText = "Form 1099-DIV:  Dividends and Distributions."
        Me.rpbTX_Form1099DIV.Location = New System.Drawing.Point(352, 184)
        Me.rpbTX_Form1099DIV.Name = "rpbTX_Form1099DIV"
        Me.rpbTX_Form1099DIV.Size = New System.Drawing.Size(332, 60)
        Me.rpbTX_Form1099DIV.TabIndex = 6
        '
        'rpbTX_Form1099MISC
        '
        Me.rpbTX_Form1099MISC.ButtonText = "Form 1099-MISC..."
        Me.rpbTX_Form1099MISC.CanLayout = True
        Me.rpbTX_Form1099MISC.CanSetup = True
        Me.rpbTX_Form1099MISC.CaptionText = "Form 1099-MISC:  Miscellaneous income."
        Me.rpbTX_Form1099MISC.Location = New System.Drawing.Point(352, 124)
        Me.rpbTX_Form1099MISC.Name = "rpbTX_Form1099MISC"
        Me.rpbTX_Form1099MISC.Size = New System.Drawing.Size(332, 60)
        Me.rpbTX_Form1099MISC.TabIndex = 5
        '
        'rpbTX_Form1096
        '
        Me.rpbTX_Form1096.ButtonText = "Form 1096"
        Me.rpbTX_Form1096.CanLayout = True
        Me.rpbTX_Form1096.CanSetup = False
        Me.rpbTX_Form1096.CaptionText = "Annual Summary and Transmittal of U.S. Information Returns."
        Me.rpbTX_Form1096.Location = New System.Drawing.Point(352, 64)
        Me.rpbTX_Form1096.Name = "rpbTX_Form1096"
        Me.rpbTX_Form1096.Size = New System.Drawing.Size(332, 60)
        Me.rpbTX_Form1096.TabIndex = 4
        '
        'rpbTX_Form945
        '
        Me.rpbTX_Form945.ButtonText = "Form 945"
        Me.rpbTX_Form945.CanLayout = True
        Me.rpbTX_Form945.CanSetup = True
        Me.rpbTX_Form945.CaptionText = "Annual Return of Withheld Federal Income Tax."
        Me.rpbTX_Form945.Location = New System.Drawing.Point(352, 4)
        Me.rpbTX_Form945.Name = "rpbTX_Form945"
        Me.rpbTX_Form945.Size = New System.Drawing.Size(332, 60)
        Me.rpbTX_Form945.TabIndex = 3
        '
        'tabSummary
        '
        Me.tabSummary.Controls.Add(Me.lblSM)
        Me.tabSummary.Controls.Add(Me.rpbSM_ByRecipient1)
        Me.tabSummary.Controls.Add(Me.rpbSM_ByRecipient0)
        Me.tabSummary.Controls.Add(Me.rpbSM_User3)
        Me.tabSummary.Controls.Add(Me.rpbSM_User2)
        Me.tabSummary.Controls.Add(Me.rpbSM_User1)
        Me.tabSummary.Controls.Add(Me.rpbSM_Overview)
        Me.tabSummary.Controls.Add(Me.rpbSM_User0)
        Me.tabSummary.Location = New System.Drawing.Point(4, 22)
        Me.tabSummary.Name = "tabSummary"
        Me.tabSummary.Size = New System.Drawing.Size(692, 386)
        Me.tabSummary.TabIndex = 3
        Me.tabSummary.Text = "Summary Reports"
        '
        'lblSM
        '
        Me.lblSM.Location = New System.Drawing.Point(8, 228)
        Me.lblSM.Name = "lblSM"
        Me.lblSM.Size = New System.Drawing.Size(332, 12)
        Me.lblSM.TabIndex = 1
        Me.lblSM.Text = "Individual Recipient Summary Reports"
        Me.lblSM.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'rpbSM_ByRecipient1
        '
        Me.rpbSM_ByRecipient1.ButtonText = "By Employee..."
        Me.rpbSM_ByRecipient1.CanLayout = True
        Me.rpbSM_ByRecipient1.CanSetup = True
        Me.rpbSM_ByRecipient1.CaptionText = "Summary of an individual recipient's payroll records."
        Me.rpbSM_ByRecipient1.Location = New System.Drawing.Point(8, 300)
        Me.rpbSM_ByRecipient1.Name = "rpbSM_ByRecipient1"
        Me.rpbSM_ByRecipient1.Size = New System.Drawing.Size(332, 64)
        Me.rpbSM_ByRecipient1.TabIndex = 3
        '
        'rpbSM_ByRecipient0
        '
        Me.rpbSM_ByRecipient0.ButtonText = "By Recipient..."
        Me.rpbSM_ByRecipient0.CanLayout = True
        Me.rpbSM_ByRecipient0.CanSetup = True
        Me.rpbSM_ByRecipient0.CaptionText = "Summary of an individual recipient's payroll records."
        Me.rpbSM_ByRecipient0.Location = New System.Drawing.Point(8, 240)
        Me.rpbSM_ByRecipient0.Name = "rpbSM_ByRecipient0"
        Me.rpbSM_ByRecipient0.Size = New System.Drawing.Size(332, 64)
        Me.rpbSM_ByRecipient0.TabIndex = 2
        '
        'rpbSM_User3
        '
        Me.rpbSM_User3.ButtonText = "User Four..."
        Me.rpbSM_User3.CanLayout = True
        Me.rpbSM_User3.CanSetup = True
        Me.rpbSM_User3.CaptionText = "User-defined summary report."
        Me.rpbSM_User3.Location = New System.Drawing.Point(352, 184)
        Me.rpbSM_User3.Name = "rpbSM_User3"
        Me.rpbSM_User3.Size = New System.Drawing.Size(332, 64)
        Me.rpbSM_User3.TabIndex = 7
        '
        'rpbSM_User2
        '
        Me.rpbSM_User2.ButtonText = "User Three..."
        Me.rpbSM_User2.CanLayout = True
        Me.rpbSM_User2.CanSetup = True
        Me.rpbSM_User2.CaptionText = "User-defined summary report."
        Me.rpbSM_User2.Location = New System.Drawing.Point(352, 124)
        Me.rpbSM_User2.Name = "rpbSM_User2"
        Me.rpbSM_User2.Size = New System.Drawing.Size(332, 64)
        Me.rpbSM_User2.TabIndex = 6
        '
        'rpbSM_User1
        '
        Me.rpbSM_User1.ButtonText = "User Two..."
        Me.rpbSM_User1.CanLayout = True
        Me.rpbSM_User1.CanSetup = True
        Me.rpbSM_User1.CaptionText = "User-defined summary report."
        Me.rpbSM_User1.Location = New System.Drawing.Point(352, 64)
        Me.rpbSM_User1.Name = "rpbSM_User1"
        Me.rpbSM_User1.Size = New System.Drawing.Size(332, 64)
        Me.rpbSM_User1.TabIndex = 5
        '
        'rpbSM_Overview
        '
        Me.rpbSM_Overview.ButtonText = "Overview..."
        Me.rpbSM_Overview.CanLayout = True
        Me.rpbSM_Overview.CanSetup = True
        Me.rpbSM_Overview.CaptionText = "Overview of each recipient's compensation, taxes, and deductions."
        Me.rpbSM_Overview.Location = New System.Drawing.Point(8, 4)
        Me.rpbSM_Overview.Name = "rpbSM_Overview"
        Me.rpbSM_Overview.Size = New System.Drawing.Size(332, 64)
        Me.rpbSM_Overview.TabIndex = 0
        '
        'rpbSM_User0
        '
        Me.rpbSM_User0.ButtonText = "User One..."
        Me.rpbSM_User0.CanLayout = True
        Me.rpbSM_User0.CanSetup = True
        Me.rpbSM_User0.CaptionText = "User-defined summary report."
        Me.rpbSM_User0.Location = New System.Drawing.Point(352, 4)
        Me.rpbSM_User0.Name = "rpbSM_User0"
        Me.rpbSM_User0.Size = New System.Drawing.Size(332, 64)
        Me.rpbSM_User0.TabIndex = 4
        '
        'tabCombined
        '
        Me.tabCombined.Controls.Add(Me.rpbCM_User3)
        Me.tabCombined.Controls.Add(Me.rpbCM_User2)
        Me.tabCombined.Controls.Add(Me.rpbCM_User1)
        Me.tabCombined.Controls.Add(Me.rpbCM_User0)
        Me.tabCombined.Controls.Add(Me.rpbCM_Overview)
        Me.tabCombined.Location = New System.Drawing.Point(4, 22)
        Me.tabCombined.Name = "tabCombined"
        Me.tabCombined.Size = New System.Drawing.Size(692, 386)
        Me.tabCombined.TabIndex = 8
        Me.tabCombined.Text = "Combined Reports"
        '
        'rpbCM_User3
        '
        Me.rpbCM_User3.ButtonText = "User Four..."
        Me.rpbCM_User3.CanLayout = True
        Me.rpbCM_User3.CanSetup = True
        Me.rpbCM_User3.CaptionText = "User-defined combined report."
        Me.rpbCM_User3.Location = New System.Drawing.Point(352, 184)
        Me.rpbCM_User3.Name = "rpbCM_User3"
        Me.rpbCM_User3.Size = New System.Drawing.Size(332, 64)
        Me.rpbCM_User3.TabIndex = 4
        '
        'rpbCM_User2
        '
        Me.rpbCM_User2.ButtonText = "User Three..."
        Me.rpbCM_User2.CanLayout = True
        Me.rpbCM_User2.CanSetup = True
        Me.rpbCM_User2.CaptionText = "User-defined combined report."
        Me.rpbCM_User2.Location = New System.Drawing.Point(352, 124)
        Me.rpbCM_User2.Name = "rpbCM_User2"
        Me.rpbCM_User2.Size = New System.Drawing.Size(332, 64)
        Me.rpbCM_User2.TabIndex = 3
        '
        'rpbCM_User1
        '
        Me.rpbCM_User1.ButtonText = "User Two..."
        Me.rpbCM_User1.CanLayout = True
        Me.rpbCM_User1.CanSetup = True
        Me.rpbCM_User1.CaptionText = "User-defined combined report."
        Me.rpbCM_User1.Location = New System.Drawing.Point(352, 64)
        Me.rpbCM_User1.Name = "rpbCM_User1"
        Me.rpbCM_User1.Size = New System.Drawing.Size(332, 64)
        Me.rpbCM_User1.TabIndex = 2
        '
        'rpbCM_User0
        '
        Me.rpbCM_User0.ButtonText = "User One..."
        Me.rpbCM_User0.CanLayout = True
        Me.rpbCM_User0.CanSetup = True
        Me.rpbCM_User0.CaptionText = "User-defined combined report."
        Me.rpbCM_User0.Location = New System.Drawing.Point(352, 4)
        Me.rpbCM_User0.Name = "rpbCM_User0"
        Me.rpbCM_User0.Size = New System.Drawing.Size(332, 64)
        Me.rpbCM_User0.TabIndex = 1
        '
        'rpbCM_Overview
        '
        Me.rpbCM_Overview.ButtonText = "Overview..."
        Me.rpbCM_Overview.CanLayout = True
        Me.rpbCM_Overview.CanSetup = True
        Me.rpbCM_Overview.CaptionText = "Combined report of each recipient's compensation, taxes, and deductions."
        Me.rpbCM_Overview.Location = New System.Drawing.Point(8, 4)
        Me.rpbCM_Overview.Name = "rpbCM_Overview"
        Me.rpbCM_Overview.Size = New System.Drawing.Size(332, 64)
        Me.rpbCM_Overview.TabIndex = 0
        '
        'tabManagement
        '
        Me.tabManagement.Controls.Add(Me.rpbMN_User3)
        Me.tabManagement.Controls.Add(Me.rpbMN_User2)
        Me.tabManagement.Controls.Add(Me.rpbMN_User1)
        Me.tabManagement.Controls.Add(Me.rpbMN_User0)
        Me.tabManagement.Controls.Add(Me.rpbMN_Terminated)
        Me.tabManagement.Controls.Add(Me.rpbMN_BirthdayList)
        Me.tabManagement.Controls.Add(Me.rpbMN_AddressList)
        Me.tabManagement.Location = New System.Drawing.Point(4, 22)
        Me.tabManagement.Name = "tabManagement"
        Me.tabManagement.Size = New System.Drawing.Size(692, 386)
        Me.tabManagement.TabIndex = 4
        Me.tabManagement.Text = "Management Reports"
        '
        'rpbMN_User3
        '
        Me.rpbMN_User3.ButtonText = "User Four"
        Me.rpbMN_User3.CanLayout = True
        Me.rpbMN_User3.CanSetup = True
        Me.rpbMN_User3.CaptionText = "User-defined management report."
        Me.rpbMN_User3.Location = New System.Drawing.Point(352, 184)
        Me.rpbMN_User3.Name = "rpbMN_User3"
        Me.rpbMN_User3.Size = New System.Drawing.Size(332, 64)
        Me.rpbMN_User3.TabIndex = 6
        '
        'rpbMN_User2
        '
        Me.rpbMN_User2.ButtonText = "User Three"
        Me.rpbMN_User2.CanLayout = True
        Me.rpbMN_User2.CanSetup = True
        Me.rpbMN_User2.CaptionText = "User-defined management report."
        Me.rpbMN_User2.Location = New System.Drawing.Point(352, 124)
        Me.rpbMN_User2.Name = "rpbMN_User2"
        Me.rpbMN_User2.Size = New System.Drawing.Size(332, 64)
        Me.rpbMN_User2.TabIndex = 5
        '
        'rpbMN_User1
        '
        Me.rpbMN_User1.ButtonText = "User Two"
        Me.rpbMN_User1.CanLayout = True
        Me.rpbMN_User1.CanSetup = True
        Me.rpbMN_User1.CaptionText = "User-defined management report."
        Me.rpbMN_User1.Location = New System.Drawing.Point(352, 64)
        Me.rpbMN_User1.Name = "rpbMN_User1"
        Me.rpbMN_User1.Size = New System.Drawing.Size(332, 64)
        Me.rpbMN_User1.TabIndex = 4
        '
        'rpbMN_User0
        '
        Me.rpbMN_User0.ButtonText = "User One"
        Me.rpbMN_User0.CanLayout = True
        Me.rpbMN_User0.CanSetup = True
        Me.rpbMN_User0.CaptionText = "User-defined management report."
        Me.rpbMN_User0.Location = New System.Drawing.Point(352, 4)
        Me.rpbMN_User0.Name = "rpbMN_User0"
        Me.rpbMN_User0.Size = New System.Drawing.Size(332, 64)
        Me.rpbMN_User0.TabIndex = 3
        '
        'rpbMN_Terminated
        '
        Me.rpbMN_Terminated.ButtonText = "Terminated"
        Me.rpbMN_Terminated.CanLayout = True
        Me.rpbMN_Terminated.CanSetup = True
        Me.rpbMN_Terminated.CaptionText = "List former recipients with their account termination date."
        Me.rpbMN_Terminated.Location = New System.Drawing.Point(8, 300)
        Me.rpbMN_Terminated.Name = "rpbMN_Terminated"
        Me.rpbMN_Terminated.Size = New System.Drawing.Size(332, 64)
        Me.rpbMN_Terminated.TabIndex = 2
        '
        'rpbMN_BirthdayList
        '
        Me.rpbMN_BirthdayList.ButtonText = "Birthdays"
        Me.rpbMN_BirthdayList.CanLayout = True
        Me.rpbMN_BirthdayList.CanSetup = True
        Me.rpbMN_BirthdayList.CaptionText = "List each recipient's name with their birthday and age."
        Me.rpbMN_BirthdayList.Location = New System.Drawing.Point(8, 64)
        Me.rpbMN_BirthdayList.Name = "rpbMN_BirthdayList"
        Me.rpbMN_BirthdayList.Size = New System.Drawing.Size(332, 64)
        Me.rpbMN_BirthdayList.TabIndex = 1
        '
        'rpbMN_AddressList
        '
        Me.rpbMN_AddressList.ButtonText = "Address List"
        Me.rpbMN_AddressList.CanLayout = True
        Me.rpbMN_AddressList.CanSetup = True
        Me.rpbMN_AddressList.CaptionText = "List each recipient's name and address."
        Me.rpbMN_AddressList.Location = New System.Drawing.Point(8, 4)
        Me.rpbMN_AddressList.Name = "rpbMN_AddressList"
        Me.rpbMN_AddressList.Size = New System.Drawing.Size(332, 64)
        Me.rpbMN_AddressList.TabIndex = 0
        '
        'tabDepartment
        '
        Me.tabDepartment.Controls.Add(Me.rpbDP_User5)
        Me.tabDepartment.Controls.Add(Me.rpbDP_User4)
        Me.tabDepartment.Controls.Add(Me.rpbDP_User3)
        Me.tabDepartment.Controls.Add(Me.rpbDP_User2)
        Me.tabDepartment.Controls.Add(Me.rpbDP_User1)
        Me.tabDepartment.Controls.Add(Me.rpbDP_User0)
        Me.tabDepartment.Controls.Add(Me.rpbDP_JobCodeOverview)
        Me.tabDepartment.Controls.Add(Me.rpbDP_DepartmentOverview)
        Me.tabDepartment.Location = New System.Drawing.Point(4, 22)
        Me.tabDepartment.Name = "tabDepartment"
        Me.tabDepartment.Size = New System.Drawing.Size(692, 386)
        Me.tabDepartment.TabIndex = 6
        Me.tabDepartment.Text = "Department / Job Costing Reports"
        '
        'rpbDP_User5
        '
        Me.rpbDP_User5.ButtonText = "User Six..."
        Me.rpbDP_User5.CanLayout = True
        Me.rpbDP_User5.CanSetup = True
        Me.rpbDP_User5.CaptionText = "User defined department/job costing report."
        Me.rpbDP_User5.Location = New System.Drawing.Point(352, 304)
        Me.rpbDP_User5.Name = "rpbDP_User5"
        Me.rpbDP_User5.Size = New System.Drawing.Size(332, 64)
        Me.rpbDP_User5.TabIndex = 7
        '
        'rpbDP_User4
        '
        Me.rpbDP_User4.ButtonText = "User five..."
        Me.rpbDP_User4.CanLayout = True
        Me.rpbDP_User4.CanSetup = True
        Me.rpbDP_User4.CaptionText = "User defined department/job costing report."
        Me.rpbDP_User4.Location = New System.Drawing.Point(352, 244)
        Me.rpbDP_User4.Name = "rpbDP_User4"
        Me.rpbDP_User4.Size = New System.Drawing.Size(332, 64)
        Me.rpbDP_User4.TabIndex = 6
        '
        'rpbDP_User3
        '
        Me.rpbDP_User3.ButtonText = "User Four..."
        Me.rpbDP_User3.CanLayout = True
        Me.rpbDP_User3.CanSetup = True
        Me.rpbDP_User3.CaptionText = "User defined department/job costing report."
        Me.rpbDP_User3.Location = New System.Drawing.Point(352, 184)
        Me.rpbDP_User3.Name = "rpbDP_User3"
        Me.rpbDP_User3.Size = New System.Drawing.Size(332, 64)
        Me.rpbDP_User3.TabIndex = 5
        '
        'rpbDP_User2
        '
        Me.rpbDP_User2.ButtonText = "User Three..."
        Me.rpbDP_User2.CanLayout = True
        Me.rpbDP_User2.CanSetup = True
        Me.rpbDP_User2.CaptionText = "User defined department/job costing report."
        Me.rpbDP_User2.Location = New System.Drawing.Point(352, 124)
        Me.rpbDP_User2.Name = "rpbDP_User2"
        Me.rpbDP_User2.Size = New System.Drawing.Size(332, 64)
        Me.rpbDP_User2.TabIndex = 4
        '
        'rpbDP_User1
        '
        Me.rpbDP_User1.ButtonText = "User Two..."
        Me.rpbDP_User1.CanLayout = True
        Me.rpbDP_User1.CanSetup = True
        Me.rpbDP_User1.CaptionText = "User defined department/job costing report."
        Me.rpbDP_User1.Location = New System.Drawing.Point(352, 64)
        Me.rpbDP_User1.Name = "rpbDP_User1"
        Me.rpbDP_User1.Size = New System.Drawing.Size(332, 64)
        Me.rpbDP_User1.TabIndex = 3
        '
        'rpbDP_User0
        '
        Me.rpbDP_User0.ButtonText = "User One..."
        Me.rpbDP_User0.CanLayout = True
        Me.rpbDP_User0.CanSetup = True
        Me.rpbDP_User0.CaptionText = "User defined department/job costing report."
        Me.rpbDP_User0.Location = New System.Drawing.Point(352, 4)
        Me.rpbDP_User0.Name = "rpbDP_User0"
        Me.rpbDP_User0.Size = New System.Drawing.Size(332, 64)
        Me.rpbDP_User0.TabIndex = 2
        '
        'rpbDP_JobCodeOverview
        '
        Me.rpbDP_JobCodeOverview.ButtonText = "Job Overview..."
        Me.rpbDP_JobCodeOverview.CanLayout = True
        Me.rpbDP_JobCodeOverview.CanSetup = True
        Me.rpbDP_JobCodeOverview.CaptionText = "Overview of Form 1099 data broken out by job code."
        Me.rpbDP_JobCodeOverview.Location = New System.Drawing.Point(8, 64)
        Me.rpbDP_JobCodeOverview.Name = "rpbDP_JobCodeOverview"
        Me.rpbDP_JobCodeOverview.Size = New System.Drawing.Size(332, 64)
        Me.rpbDP_JobCodeOverview.TabIndex = 1
        '
        'rpbDP_DepartmentOverview
        '
        Me.rpbDP_DepartmentOverview.ButtonText = "Dept Overview..."
        Me.rpbDP_DepartmentOverview.CanLayout = True
        Me.rpbDP_DepartmentOverview.CanSetup = True
        Me.rpbDP_DepartmentOverview.CaptionText = "Overview of Form 1099 data broken out by department."
        Me.rpbDP_DepartmentOverview.Location = New System.Drawing.Point(8, 4)
        Me.rpbDP_DepartmentOverview.Name = "rpbDP_DepartmentOverview"
        Me.rpbDP_DepartmentOverview.Size = New System.Drawing.Size(332, 64)
        Me.rpbDP_DepartmentOverview.TabIndex = 0
        '
        'tbsOther
        '
        Me.tbsOther.Controls.Add(Me.rpbCoAddress)
        Me.tbsOther.Controls.Add(Me.rpbOT_RcNotes)
        Me.tbsOther.Controls.Add(Me.rpbOT_RcSetup)
        Me.tbsOther.Controls.Add(Me.rpbOT_Abbreviations)
        Me.tbsOther.Controls.Add(Me.rpbOT_CoNotes)
        Me.tbsOther.Controls.Add(Me.rpbOT_CoList)
        Me.tbsOther.Location = New System.Drawing.Point(4, 40)
        Me.tbsOther.Name = "tbsOther"
        Me.tbsOther.Size = New System.Drawing.Size(692, 368)
        Me.tbsOther.TabIndex = 1
        Me.tbsOther.Text = "Other Reports"
        '
        'rpbCoAddress
        '
        Me.rpbCoAddress.ButtonText = "Company Address"
        Me.rpbCoAddress.CanLayout = True
        Me.rpbCoAddress.CanSetup = True
        Me.rpbCoAddress.CaptionText = "Print a cover sheet with the company address."
        Me.rpbCoAddress.Location = New System.Drawing.Point(8, 124)
        Me.rpbCoAddress.Name = "rpbCoAddress"
        Me.rpbCoAddress.Size = New System.Drawing.Size(332, 64)
        Me.rpbCoAddress.TabIndex = 5
        '
        'rpbOT_RcNotes
        '
        Me.rpbOT_RcNotes.ButtonText = "Recipient Notes..."
        Me.rpbOT_RcNotes.CanLayout = True
        Me.rpbOT_RcNotes.CanSetup = False
        Me.rpbOT_RcNotes.CaptionText = "View or print the notes entered for one or more Form 1099 recipients."
        Me.rpbOT_RcNotes.Location = New System.Drawing.Point(8, 252)
        Me.rpbOT_RcNotes.Name = "rpbOT_RcNotes"
        Me.rpbOT_RcNotes.Size = New System.Drawing.Size(332, 60)
        Me.rpbOT_RcNotes.TabIndex = 3
        '
        'rpbOT_RcSetup
        '
        Me.rpbOT_RcSetup.ButtonText = "Recipient Setup..."
        Me.rpbOT_RcSetup.CanLayout = True
        Me.rpbOT_RcSetup.CanSetup = False
        Me.rpbOT_RcSetup.CaptionText = "View or print the complete setup data for one or more Form 1099 recipients."
        Me.rpbOT_RcSetup.Location = New System.Drawing.Point(8, 192)
        Me.rpbOT_RcSetup.Name = "rpbOT_RcSetup"
        Me.rpbOT_RcSetup.Size = New System.Drawing.Size(332, 56)
        Me.rpbOT_RcSetup.TabIndex = 2
        '
        'rpbOT_Abbreviations
        '
        Me.rpbOT_Abbreviations.ButtonText = "Abbreviations"
        Me.rpbOT_Abbreviations.CanLayout = True
        Me.rpbOT_Abbreviations.CanSetup = False
        Me.rpbOT_Abbreviations.CaptionText = "Complete list of abbreviations for income, taxes, deductions, and other factors."
        Me.rpbOT_Abbreviations.Location = New System.Drawing.Point(348, 4)
        Me.rpbOT_Abbreviations.Name = "rpbOT_Abbreviations"
        Me.rpbOT_Abbreviations.Size = New System.Drawing.Size(332, 60)
        Me.rpbOT_Abbreviations.TabIndex = 4
        '
        'rpbOT_CoNotes
        '
        Me.rpbOT_CoNotes.ButtonText = "Company Notes"
        Me.rpbOT_CoNotes.CanLayout = True
        Me.rpbOT_CoNotes.CanSetup = False
        Me.rpbOT_CoNotes.CaptionText = "View or print the Company Notes."
        Me.rpbOT_CoNotes.Location = New System.Drawing.Point(8, 64)
        Me.rpbOT_CoNotes.Name = "rpbOT_CoNotes"
        Me.rpbOT_CoNotes.Size = New System.Drawing.Size(332, 56)
        Me.rpbOT_CoNotes.TabIndex = 1
        '
        'rpbOT_CoList
        '
        Me.rpbOT_CoList.ButtonText = "Company List"
        Me.rpbOT_CoList.CanLayout = True
        Me.rpbOT_CoList.CanSetup = True
        Me.rpbOT_CoList.CaptionText = "Generate a list of all companies along with the associated file or data base."
        Me.rpbOT_CoList.Location = New System.Drawing.Point(8, 4)
        Me.rpbOT_CoList.Name = "rpbOT_CoList"
        Me.rpbOT_CoList.Size = New System.Drawing.Size(332, 56)
        Me.rpbOT_CoList.TabIndex = 0
        '
        'tabStack
        '
        Me.tabStack.Controls.Add(Me.btnStackDelete)
        Me.tabStack.Controls.Add(Me.btnStackModify)
        Me.tabStack.Controls.Add(Me.btnStackAdd)
        Me.tabStack.Controls.Add(Me.btnStackRun)
        Me.tabStack.Controls.Add(Me.lstStack)
        Me.tabStack.Controls.Add(Me.lblStackList)
        Me.tabStack.Controls.Add(Me.lblStackName)
        Me.tabStack.Controls.Add(Me.cboStack)
        Me.tabStack.Location = New System.Drawing.Point(4, 40)
        Me.tabStack.Name = "tabStack"
        Me.tabStack.Size = New System.Drawing.Size(692, 368)
        Me.tabStack.TabIndex = 7
        Me.tabStack.Text = "Report Stacks"
        '
        'btnStackDelete
        '
        Me.btnStackDelete.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnStackDelete.Location = New System.Drawing.Point(528, 116)
        Me.btnStackDelete.Name = "btnStackDelete"
        Me.btnStackDelete.Size = New System.Drawing.Size(140, 24)
        Me.btnStackDelete.TabIndex = 7
        Me.btnStackDelete.Text = "Delete this Stack..."
        '
        'btnStackModify
        '
        Me.btnStackModify.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnStackModify.Location = New System.Drawing.Point(528, 84)
        Me.btnStackModify.Name = "btnStackModify"
        Me.btnStackModify.Size = New System.Drawing.Size(140, 24)
        Me.btnStackModify.TabIndex = 6
        Me.btnStackModify.Text = "Modify this Stack..."
        '
        'btnStackAdd
        '
        Me.btnStackAdd.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnStackAdd.Location = New System.Drawing.Point(528, 52)
        Me.btnStackAdd.Name = "btnStackAdd"
        Me.btnStackAdd.Size = New System.Drawing.Size(140, 24)
        Me.btnStackAdd.TabIndex = 5
        Me.btnStackAdd.Text = "Add a New Stack..."
        '
        'btnStackRun
        '
        Me.btnStackRun.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnStackRun.Location = New System.Drawing.Point(364, 20)
        Me.btnStackRun.Name = "btnStackRun"
        Me.btnStackRun.Size = New System.Drawing.Size(140, 24)
        Me.btnStackRun.TabIndex = 2
        Me.btnStackRun.Text = "Run this Stack..."
        '
        'lstStack
        '
        Me.lstStack.Location = New System.Drawing.Point(136, 52)
        Me.lstStack.Name = "lstStack"
        Me.lstStack.Size = New System.Drawing.Size(368, 277)
        Me.lstStack.TabIndex = 4
        '
        'lblStackList
        '
        Me.lblStackList.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblStackList.Location = New System.Drawing.Point(24, 56)
        Me.lblStackList.Name = "lblStackList"
        Me.lblStackList.Size = New System.Drawing.Size(108, 16)
        Me.lblStackList.TabIndex = 3
        Me.lblStackList.Text = "Reports in this Stack:"
        '
        'lblStackName
        '
        Me.lblStackName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblStackName.Location = New System.Drawing.Point(24, 24)
        Me.lblStackName.Name = "lblStackName"
        Me.lblStackName.Size = New System.Drawing.Size(108, 16)
        Me.lblStackName.TabIndex = 0
        Me.lblStackName.Text = "Stack Name:"
        '
        'cboStack
        '
        Me.cboStack.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStack.Location = New System.Drawing.Point(136, 20)
        Me.cboStack.MaxDropDownItems = 25
        Me.cboStack.Name = "cboStack"
        Me.cboStack.Size = New System.Drawing.Size(216, 21)
        Me.cboStack.TabIndex = 1
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(616, 420)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 2
        Me.btnHelp.Text = "Help"
        '
        'btnClose
        '
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClose.Location = New System.Drawing.Point(512, 420)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(96, 24)
        Me.btnClose.TabIndex = 1
        Me.btnClose.Text = "Close"
        '
        'frmRpSel1099
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(722, 448)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.tbs)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmRpSel1099"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " Select Report"
        Me.tbs.ResumeLayout(False)
        Me.tabPayDate.ResumeLayout(False)
        Me.tabTax.ResumeLayout(False)
        Me.tabSummary.ResumeLayout(False)
        Me.tabCombined.ResumeLayout(False)
        Me.tabManagement.ResumeLayout(False)
        Me.tabDepartment.ResumeLayout(False)
        Me.tbsOther.ResumeLayout(False)
        Me.tabStack.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
