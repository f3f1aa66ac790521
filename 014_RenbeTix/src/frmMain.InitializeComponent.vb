Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMain))
        Me.mnuAbout = New System.Windows.Forms.MenuItem()
        Me.mnuTechSeperator = New System.Windows.Forms.MenuItem()
        Me.btnToolPayDeposits = New System.Windows.Forms.Button()
        Me.pnlStatus = New System.Windows.Forms.Panel()
        Me.lblMode = New System.Windows.Forms.Label()
        Me.prg = New System.Windows.Forms.ProgressBar()
        Me.lblProgress = New System.Windows.Forms.Label()
        Me.btnToolPayPayroll = New System.Windows.Forms.Button()
        Me.pnlToolbarPayroll = New System.Windows.Forms.Panel()
        Me.btnToolbarCompany = New System.Windows.Forms.Button()
        Me.btnToolPayCompany = New System.Windows.Forms.Button()
        Me.btnToolPayEmployees = New System.Windows.Forms.Button()
        Me.btnToolPayChecks = New System.Windows.Forms.Button()
        Me.btnToolPayReports = New System.Windows.Forms.Button()
        Me.btnToolPayExport = New System.Windows.Forms.Button()
        Me.btnToolPayBackup = New System.Windows.Forms.Button()
        Me.mnuSetupExternalSep = New System.Windows.Forms.MenuItem()
        Me.mnuUtilities = New System.Windows.Forms.MenuItem()
        Me.mnuUtilBackup = New System.Windows.Forms.MenuItem()
        Me.mnuUtilRestore = New System.Windows.Forms.MenuItem()
        Me.mnuUtilBackupSeperator = New System.Windows.Forms.MenuItem()
        Me.mnuUtPyDeleteByDate = New System.Windows.Forms.MenuItem()
        Me.mnuUtPyDeleteByEmployee = New System.Windows.Forms.MenuItem()
        Me.mnuUtPyChangePayDate = New System.Windows.Forms.MenuItem()
        Me.mnuUtPyRepairPots = New System.Windows.Forms.MenuItem()
        Me.mnuUtPaDeleteByDate = New System.Windows.Forms.MenuItem()
        Me.mnuUtPaDeleteByRecipient = New System.Windows.Forms.MenuItem()
        Me.mnuUtPaChangePayDate = New System.Windows.Forms.MenuItem()
        Me.mnuUtReportLayout = New System.Windows.Forms.MenuItem()
        Me.mnuUtTmSeparator = New System.Windows.Forms.MenuItem()
        Me.mnuUtTmDeleteByDate = New System.Windows.Forms.MenuItem()
        Me.mnuUtTmDeleteByEmployee = New System.Windows.Forms.MenuItem()
        Me.mnuUtilWhoSeparator = New System.Windows.Forms.MenuItem()
        Me.mnuUtilWho = New System.Windows.Forms.MenuItem()
        Me.mnuTech = New System.Windows.Forms.MenuItem()
        Me.mnuHelp = New System.Windows.Forms.MenuItem()
        Me.mnuHelp_Contents = New System.Windows.Forms.MenuItem()
        Me.mnuHelp_Index = New System.Windows.Forms.MenuItem()
        Me.mnuHelp_Search = New System.Windows.Forms.MenuItem()
        Me.mnuHelp_TipOfWeekSeparator = New System.Windows.Forms.MenuItem()
        Me.mnuHelp_TipOfWeek = New System.Windows.Forms.MenuItem()
        Me.mnuHelp_Web = New System.Windows.Forms.MenuItem()
        Me.mnuWeb_RenbeTix = New System.Windows.Forms.MenuItem()
        Me.mnuWeb_Sep = New System.Windows.Forms.MenuItem()
        Me.mnuWeb_IRS = New System.Windows.Forms.MenuItem()
        Me.mnuWeb_SSA = New System.Windows.Forms.MenuItem()
        Me.mnuWeb_DOL = New System.Windows.Forms.MenuItem()
        Me.mnuAboutSeparator = New System.Windows.Forms.MenuItem()
        Me.mnuAboutTechSupport = New System.Windows.Forms.MenuItem()
        Me.mnuFile = New System.Windows.Forms.MenuItem()
        Me.mnuFileNew = New System.Windows.Forms.MenuItem()
        Me.mnuFileOpen = New System.Windows.Forms.MenuItem()
        Me.mnuFileClose = New System.Windows.Forms.MenuItem()
        Me.mnuFileDelete = New System.Windows.Forms.MenuItem()
        Me.mnuImportExportSep = New System.Windows.Forms.MenuItem()
        Me.mnuImport = New System.Windows.Forms.MenuItem()
        Me.mnuImPayroll = New System.Windows.Forms.MenuItem()
        Me.mnuImTimesheet = New System.Windows.Forms.MenuItem()
        Me.mnuImEmployees = New System.Windows.Forms.MenuItem()
        Me.mnuImForm1099 = New System.Windows.Forms.MenuItem()
        Me.mnuImRecipients = New System.Windows.Forms.MenuItem()
        Me.mnuImLegacy = New System.Windows.Forms.MenuItem()
        Me.mnuImLegacyEmLimited = New System.Windows.Forms.MenuItem()
        Me.mnuImLegacyEmComplete = New System.Windows.Forms.MenuItem()
        Me.mnuImLegacyRcLimited = New System.Windows.Forms.MenuItem()
        Me.mnuImLegacyRcComplete = New System.Windows.Forms.MenuItem()
        Me.mnuImPyStandard = New System.Windows.Forms.MenuItem()
        Me.mnuImPyAdvanced = New System.Windows.Forms.MenuItem()
        Me.mnuExport = New System.Windows.Forms.MenuItem()
        Me.mnuExportPayroll = New System.Windows.Forms.MenuItem()
        Me.mnuExEmployees = New System.Windows.Forms.MenuItem()
        Me.mnuExRecipients = New System.Windows.Forms.MenuItem()
        Me.mnuExLegacy = New System.Windows.Forms.MenuItem()
        Me.mnuExLegacyEmLimited = New System.Windows.Forms.MenuItem()
        Me.mnuExLegacyEmComplete = New System.Windows.Forms.MenuItem()
        Me.mnuExLegacyRcLimited = New System.Windows.Forms.MenuItem()
        Me.mnuExLegacyRcComplete = New System.Windows.Forms.MenuItem()
        Me.mnuSystemSep = New System.Windows.Forms.MenuItem()
        Me.mnuUserSettings = New System.Windows.Forms.MenuItem()
        Me.mnuSystemSettings = New System.Windows.Forms.MenuItem()
        Me.mnuPasswordOption = New System.Windows.Forms.MenuItem()
        Me.mnuDatabaseOption = New System.Windows.Forms.MenuItem()
        Me.mnuEmailSetup = New System.Windows.Forms.MenuItem()
        Me.mnuPrinterOptions = New System.Windows.Forms.MenuItem()
        Me.mnuLastFourSep = New System.Windows.Forms.MenuItem()
        Me.mnuLastFour0 = New System.Windows.Forms.MenuItem()
        Me.mnuLastFour1 = New System.Windows.Forms.MenuItem()
        Me.mnuLastFour2 = New System.Windows.Forms.MenuItem()
        Me.mnuLastFour3 = New System.Windows.Forms.MenuItem()
        Me.mnuExitSep = New System.Windows.Forms.MenuItem()
        Me.mnuExitLogOff = New System.Windows.Forms.MenuItem()
        Me.mnuExit = New System.Windows.Forms.MenuItem()
        Me.mnuSetupUsers = New System.Windows.Forms.MenuItem()
        Me.mnuSetup = New System.Windows.Forms.MenuItem()
        Me.mnuSetupCo = New System.Windows.Forms.MenuItem()
        Me.mnuSetupCoSetup = New System.Windows.Forms.MenuItem()
        Me.mnuSetupInc = New System.Windows.Forms.MenuItem()
        Me.mnuSetupTax = New System.Windows.Forms.MenuItem()
        Me.mnuSetupDed = New System.Windows.Forms.MenuItem()
        Me.mnuSetupLv = New System.Windows.Forms.MenuItem()
        Me.mnuSetup1099MISCCmp = New System.Windows.Forms.MenuItem()
        Me.mnuSetup1099DIVCmp = New System.Windows.Forms.MenuItem()
        Me.mnuSetup1099INTCmp = New System.Windows.Forms.MenuItem()
        Me.mnuSetup1099RCmp = New System.Windows.Forms.MenuItem()
        Me.mnuSetup1099Tax = New System.Windows.Forms.MenuItem()
        Me.mnuSetup1099Ded = New System.Windows.Forms.MenuItem()
        Me.mnuSetupCoDpoList = New System.Windows.Forms.MenuItem()
        Me.mnuSetupCkAct = New System.Windows.Forms.MenuItem()
        Me.mnuSetupEm = New System.Windows.Forms.MenuItem()
        Me.mnuSetupEmSelection = New System.Windows.Forms.MenuItem()
        Me.mnuSetupEmSettings = New System.Windows.Forms.MenuItem()
        Me.mnuSetupEmGroups = New System.Windows.Forms.MenuItem()
        Me.mnuSetupEmCustom = New System.Windows.Forms.MenuItem()
        Me.mnuSetupRc = New System.Windows.Forms.MenuItem()
        Me.mnuSetupRcSelection = New System.Windows.Forms.MenuItem()
        Me.mnuSetupRcSettings = New System.Windows.Forms.MenuItem()
        Me.mnuSetupRcGroups = New System.Windows.Forms.MenuItem()
        Me.mnuSetupRcCustom = New System.Windows.Forms.MenuItem()
        Me.mnuSetupGlobalSep = New System.Windows.Forms.MenuItem()
        Me.mnuSetupDDOrg = New System.Windows.Forms.MenuItem()
        Me.mnuSetupMMSubmitter = New System.Windows.Forms.MenuItem()
        Me.mnuSetup3rdParty = New System.Windows.Forms.MenuItem()
        Me.mnuSetupTaxFormPreparer = New System.Windows.Forms.MenuItem()
        Me.mnuSetupPassword = New System.Windows.Forms.MenuItem()
        Me.mnuPasswordSystem = New System.Windows.Forms.MenuItem()
        Me.mnuPasswordCompany = New System.Windows.Forms.MenuItem()
        Me.mnuSetupActivationCode = New System.Windows.Forms.MenuItem()
        Me.mnuSetupCheckEditor = New System.Windows.Forms.MenuItem()
        Me.mnuMain = New System.Windows.Forms.MainMenu()
        Me.mnuActivities = New System.Windows.Forms.MenuItem()
        Me.mnuActData = New System.Windows.Forms.MenuItem()
        Me.mnuActDataPay = New System.Windows.Forms.MenuItem()
        Me.mnuActDataTime = New System.Windows.Forms.MenuItem()
        Me.mnuActDataDpo = New System.Windows.Forms.MenuItem()
        Me.mnuActCk = New System.Windows.Forms.MenuItem()
        Me.mnuActDD = New System.Windows.Forms.MenuItem()
        Me.mnuActReconcile = New System.Windows.Forms.MenuItem()
        Me.mnuActSep = New System.Windows.Forms.MenuItem()
        Me.mnuActLabels = New System.Windows.Forms.MenuItem()
        Me.mnuActWorksheets = New System.Windows.Forms.MenuItem()
        Me.mnuActExternalSep = New System.Windows.Forms.MenuItem()
        Me.mnuActRemote = New System.Windows.Forms.MenuItem()
        Me.mnuActExternalInvoice = New System.Windows.Forms.MenuItem()
        Me.mnuModeSep = New System.Windows.Forms.MenuItem()
        Me.mnuMode = New System.Windows.Forms.MenuItem()
        Me.mnuReports = New System.Windows.Forms.MenuItem()
        Me.mnuRpPD = New System.Windows.Forms.MenuItem()
        Me.mnuRpPD_PayDates = New System.Windows.Forms.MenuItem()
        Me.mnuRpPD_Totals = New System.Windows.Forms.MenuItem()
        Me.mnuRpPD_Deposit = New System.Windows.Forms.MenuItem()
        Me.mnuRpPD_GeneralLedger = New System.Windows.Forms.MenuItem()
        Me.mnuRpPD_GLDept = New System.Windows.Forms.MenuItem()
        Me.mnuRpPD_Summary = New System.Windows.Forms.MenuItem()
        Me.mnuRpPD_Details = New System.Windows.Forms.MenuItem()
        Me.mnuRpPD_Records = New System.Windows.Forms.MenuItem()
        Me.mnuRpPD_CheckRegister = New System.Windows.Forms.MenuItem()
        Me.mnuRpTX = New System.Windows.Forms.MenuItem()
        Me.mnuRpTX_Status = New System.Windows.Forms.MenuItem()
        Me.mnuRpTX_LiabilityByDeposit = New System.Windows.Forms.MenuItem()
        Me.mnuRpTX_LiabilityByTax = New System.Windows.Forms.MenuItem()
        Me.mnuRpTX_StateReports = New System.Windows.Forms.MenuItem()
        Me.mnuRpTX_LocalReports = New System.Windows.Forms.MenuItem()
        Me.mnuRpTX_FUTA = New System.Windows.Forms.MenuItem()
        Me.mnuRpTX_FUTA_940 = New System.Windows.Forms.MenuItem()
        Me.mnuRpTX_FUTA_940EZ = New System.Windows.Forms.MenuItem()
        Me.mnuRpTX_FUTA_WageList = New System.Windows.Forms.MenuItem()
        Me.mnuRpTX_FUTA_ExemptList = New System.Windows.Forms.MenuItem()
        Me.mnuRpTX_Form941 = New System.Windows.Forms.MenuItem()
        Me.mnuRpTX_FormW2 = New System.Windows.Forms.MenuItem()
        Me.mnuRpTX_FormW3 = New System.Windows.Forms.MenuItem()
        Me.mnuRpTX_AuxReports = New System.Windows.Forms.MenuItem()
        Me.mnuRpDN = New System.Windows.Forms.MenuItem()
        Me.mnuRpDN_Status = New System.Windows.Forms.MenuItem()
        Me.mnuRpDN_LiabilityByDeposit = New System.Windows.Forms.MenuItem()
        Me.mnuRpDN_LiabilityByDeduction = New System.Windows.Forms.MenuItem()
        Me.mnuRpDN_Retirement = New System.Windows.Forms.MenuItem()
        Me.mnuRpSM = New System.Windows.Forms.MenuItem()
        Me.mnuRpSM_Overview = New System.Windows.Forms.MenuItem()
        Me.mnuRpSM_Income = New System.Windows.Forms.MenuItem()
        Me.mnuRpSM_TaxDed = New System.Windows.Forms.MenuItem()
        Me.mnuRpSM_User0 = New System.Windows.Forms.MenuItem()
        Me.mnuRpSM_User1 = New System.Windows.Forms.MenuItem()
        Me.mnuRpSM_User2 = New System.Windows.Forms.MenuItem()
        Me.mnuRpSM_User3 = New System.Windows.Forms.MenuItem()
        Me.mnuRpSM_User4 = New System.Windows.Forms.MenuItem()
        Me.mnuRpSM_User5 = New System.Windows.Forms.MenuItem()
        Me.mnuRpSM_ByEmployee0 = New System.Windows.Forms.MenuItem()
        Me.mnuRpSM_ByEmployee1 = New System.Windows.Forms.MenuItem()
        Me.mnuRpCM = New System.Windows.Forms.MenuItem()
        Me.mnuRpCM_Overview = New System.Windows.Forms.MenuItem()
        Me.mnuRpCM_Income = New System.Windows.Forms.MenuItem()
        Me.mnuRpCM_TaxDed = New System.Windows.Forms.MenuItem()
        Me.mnuRpCM_User0 = New System.Windows.Forms.MenuItem()
        Me.mnuRpCM_User1 = New System.Windows.Forms.MenuItem()
        Me.mnuRpCM_User2 = New System.Windows.Forms.MenuItem()
        Me.mnuRpCM_User3 = New System.Windows.Forms.MenuItem()
        Me.mnuRpCM_User4 = New System.Windows.Forms.MenuItem()
        Me.mnuRpCM_User5 = New System.Windows.Forms.MenuItem()
        Me.mnuRpMN = New System.Windows.Forms.MenuItem()
        Me.mnuRpMN_AddressList = New System.Windows.Forms.MenuItem()
        Me.mnuRpMN_BirthdayList = New System.Windows.Forms.MenuItem()
        Me.mnuRpMN_LastRaise = New System.Windows.Forms.MenuItem()
        Me.mnuRpMN_User0 = New System.Windows.Forms.MenuItem()
        Me.mnuRpMN_User1 = New System.Windows.Forms.MenuItem()
        Me.mnuRpMN_User2 = New System.Windows.Forms.MenuItem()
        Me.mnuRpMN_User3 = New System.Windows.Forms.MenuItem()
        Me.mnuRpMN_User4 = New System.Windows.Forms.MenuItem()
        Me.mnuRpMN_User5 = New System.Windows.Forms.MenuItem()
        Me.mnuRpMN_Education = New System.Windows.Forms.MenuItem()
        Me.mnuRpMN_NewHire = New System.Windows.Forms.MenuItem()
        Me.mnuRpMN_Terminated = New System.Windows.Forms.MenuItem()
        Me.mnuRpLV = New System.Windows.Forms.MenuItem()
        Me.mnuRpLV_Summary = New System.Windows.Forms.MenuItem()
        Me.mnuRpLV_Balances = New System.Windows.Forms.MenuItem()
        Me.mnuRpLV_Details = New System.Windows.Forms.MenuItem()
        Me.mnuRpTM = New System.Windows.Forms.MenuItem()
        Me.mnuRpTM_Dates = New System.Windows.Forms.MenuItem()
        Me.mnuRpTM_Daily = New System.Windows.Forms.MenuItem()
        Me.mnuRpTM_ByEmployee = New System.Windows.Forms.MenuItem()
        Me.mnuRpTM_Summary = New System.Windows.Forms.MenuItem()
        Me.mnuRpTM_Certified = New System.Windows.Forms.MenuItem()
        Me.mnuRpDP = New System.Windows.Forms.MenuItem()
        Me.mnuRpDP_Department = New System.Windows.Forms.MenuItem()
        Me.mnuRpDP_JobCode = New System.Windows.Forms.MenuItem()
        Me.mnuRpDP_User0 = New System.Windows.Forms.MenuItem()
        Me.mnuRpDP_User1 = New System.Windows.Forms.MenuItem()
        Me.mnuRpDP_User2 = New System.Windows.Forms.MenuItem()
        Me.mnuRpDP_User3 = New System.Windows.Forms.MenuItem()
        Me.mnuRpDP_User4 = New System.Windows.Forms.MenuItem()
        Me.mnuRpDP_User5 = New System.Windows.Forms.MenuItem()
        Me.mnuRpOT = New System.Windows.Forms.MenuItem()
        Me.mnuRpOT_CoList = New System.Windows.Forms.MenuItem()
        Me.mnuRpOT_CoNotes = New System.Windows.Forms.MenuItem()
        Me.mnuRpOT_CoAddress = New System.Windows.Forms.MenuItem()
        Me.mnuRpOT_EmSetup = New System.Windows.Forms.MenuItem()
        Me.mnuRpOT_EmNotes = New System.Windows.Forms.MenuItem()
        Me.mnuRpOT_Abbreviations = New System.Windows.Forms.MenuItem()
        Me.mnuRpStack = New System.Windows.Forms.MenuItem()
        Me.mnuRpConsolidatedSep = New System.Windows.Forms.MenuItem()
        Me.mnuRpConsolidated = New System.Windows.Forms.MenuItem()
        Me.mnuRpStackSets = New System.Windows.Forms.MenuItem()
        Me.mnuReports1099 = New System.Windows.Forms.MenuItem()
        Me.mnuRp1099PD = New System.Windows.Forms.MenuItem()
        Me.mnuRp1099PD_PayDates = New System.Windows.Forms.MenuItem()
        Me.mnuRp1099PD_Totals = New System.Windows.Forms.MenuItem()
        Me.mnuRp1099PD_Deposit = New System.Windows.Forms.MenuItem()
        Me.mnuRp1099PD_GeneralLedger = New System.Windows.Forms.MenuItem()
        Me.mnuRp1099PD_GLDept = New System.Windows.Forms.MenuItem()
        Me.mnuRp1099PD_Summary = New System.Windows.Forms.MenuItem()
        Me.mnuRp1099PD_Details = New System.Windows.Forms.MenuItem()
        Me.mnuRp1099PD_Records = New System.Windows.Forms.MenuItem()
        Me.mnuRp1099PD_CheckRegister = New System.Windows.Forms.MenuItem()
        Me.mnuRp1099TX = New System.Windows.Forms.MenuItem()
        Me.mnuRp1099TX_Status = New System.Windows.Forms.MenuItem()
        Me.mnuRp1099TX_LiabilityByDeposit = New System.Windows.Forms.MenuItem()
        Me.mnuRp1099TX_LiabilityByTax = New System.Windows.Forms.MenuItem()
        Me.mnuRp1099TX_Form945 = New System.Windows.Forms.MenuItem()
        Me.mnuRp1099TX_Form1096 = New System.Windows.Forms.MenuItem()
        Me.mnuRp1099TX_Form1099 = New System.Windows.Forms.MenuItem()
        Me.mnuRp1099TX_Form1099MISC = New System.Windows.Forms.MenuItem()
        Me.mnuRp1099TX_Form1099DIV = New System.Windows.Forms.MenuItem()
        Me.mnuRp1099TX_Form1099INT = New System.Windows.Forms.MenuItem()
        Me.mnuRp1099TX_Form1099R = New System.Windows.Forms.MenuItem()
        Me.mnuRp1099SM = New System.Windows.Forms.MenuItem()
        Me.mnuRp1099SM_Overview = New System.Windows.Forms.MenuItem()
        Me.mnuRp1099SM_User0 = New System.Windows.Forms.MenuItem()
        Me.mnuRp1099SM_User1 = New System.Windows.Forms.MenuItem()
        Me.mnuRp1099SM_User2 = New System.Windows.Forms.MenuItem()
        Me.mnuRp1099SM_User3 = New System.Windows.Forms.MenuItem()
        Me.mnuRp1099SM_ByRecipient0 = New System.Windows.Forms.MenuItem()
        Me.mnuRp1099SM_ByRecipient1 = New System.Windows.Forms.MenuItem()
        Me.mnuRp1099CM = New System.Windows.Forms.MenuItem()
        Me.mnuRp1099CM_Overview = New System.Windows.Forms.MenuItem()
        Me.mnuRp1099CM_User0 = New System.Windows.Forms.MenuItem()
        Me.mnuRp1099CM_User1 = New System.Windows.Forms.MenuItem()
        Me.mnuRp1099CM_User2 = New System.Windows.Forms.MenuItem()
        Me.mnuRp1099CM_User3 = New System.Windows.Forms.MenuItem()
        Me.mnuRp1099MN = New System.Windows.Forms.MenuItem()
        Me.mnuRp1099MN_AddressList = New System.Windows.Forms.MenuItem()
        Me.mnuRp1099MN_BirthdayList = New System.Windows.Forms.MenuItem()
        Me.mnuRp1099MN_Terminated = New System.Windows.Forms.MenuItem()
        Me.mnuRp1099MN_User0 = New System.Windows.Forms.MenuItem()
        Me.mnuRp1099MN_User1 = New System.Windows.Forms.MenuItem()
        Me.mnuRp1099MN_User2 = New System.Windows.Forms.MenuItem()
        Me.mnuRp1099MN_User3 = New System.Windows.Forms.MenuItem()
        Me.mnuRp1099DP = New System.Windows.Forms.MenuItem()
        Me.mnuRp1099DP_Department = New System.Windows.Forms.MenuItem()
        Me.mnuRp1099DP_JobCode = New System.Windows.Forms.MenuItem()
        Me.mnuRp1099DP_User0 = New System.Windows.Forms.MenuItem()
        Me.mnuRp1099DP_User1 = New System.Windows.Forms.MenuItem()
        Me.mnuRp1099DP_User2 = New System.Windows.Forms.MenuItem()
        Me.mnuRp1099DP_User3 = New System.Windows.Forms.MenuItem()
        Me.mnuRp1099DP_User4 = New System.Windows.Forms.MenuItem()
        Me.mnuRp1099DP_User5 = New System.Windows.Forms.MenuItem()
        Me.mnuRp1099OT = New System.Windows.Forms.MenuItem()
        Me.mnuRp1099OT_CoList = New System.Windows.Forms.MenuItem()
        Me.mnuRp1099OT_CoNotes = New System.Windows.Forms.MenuItem()
        Me.mnuRp1099OT_CoAddress = New System.Windows.Forms.MenuItem()
        Me.mnuRp1099OT_RcSetup = New System.Windows.Forms.MenuItem()
        Me.mnuRp1099OT_RcNotes = New System.Windows.Forms.MenuItem()
        Me.mnuRp1099OT_Abbreviations = New System.Windows.Forms.MenuItem()
        Me.mnuRp1099Stack = New System.Windows.Forms.MenuItem()
        Me.mnuTest = New System.Windows.Forms.MenuItem()
        Me.pnlToolBar1099 = New System.Windows.Forms.Panel()
        Me.btnTool1099Company = New System.Windows.Forms.Button()
        Me.btnTool1099Recipients = New System.Windows.Forms.Button()
        Me.btnTool1099Data = New System.Windows.Forms.Button()
        Me.btnTool1099Deposits = New System.Windows.Forms.Button()
        Me.btnTool1099Checks = New System.Windows.Forms.Button()
        Me.btnTool1099Reports = New System.Windows.Forms.Button()
        Me.btnTool1099Export = New System.Windows.Forms.Button()
        Me.btnTool1099Backup = New System.Windows.Forms.Button()
        Me.pnlStatus.SuspendLayout()
        Me.pnlToolbarPayroll.SuspendLayout()
        Me.pnlToolBar1099.SuspendLayout()
        Me.SuspendLayout()
        '
        'mnuAbout
        '
        Me.mnuAbout.Index = 8
        Me.mnuAbout.Text = "About RenbeTix Payroll..."
        '
        'mnuTechSeperator
        '
        Me.mnuTechSeperator.Index = 16
        Me.mnuTechSeperator.Text = "-"
        '
        'btnToolPayDeposits
        '
        Me.btnToolPayDeposits.BackColor = System.Drawing.SystemColors.Control
        Me.btnToolPayDeposits.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnToolPayDeposits.Location = New System.Drawing.Point(298, 2)
        Me.btnToolPayDeposits.Name = "btnToolPayDeposits"
        Me.btnToolPayDeposits.Size = New System.Drawing.Size(97, 24)
        Me.btnToolPayDeposits.TabIndex = 3
        Me.btnToolPayDeposits.Text = "Deposits"
        '
        'pnlStatus
        '
        Me.pnlStatus.Controls.Add(Me.lblMode)
        Me.pnlStatus.Controls.Add(Me.prg)
        Me.pnlStatus.Controls.Add(Me.lblProgress)
        Me.pnlStatus.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlStatus.Location = New System.Drawing.Point(0, 525)
        Me.pnlStatus.Name = "pnlStatus"
        Me.pnlStatus.Size = New System.Drawing.Size(792, 20)
        Me.pnlStatus.TabIndex = 3
        '
        'lblMode
        '
        Me.lblMode.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMode.Dock = System.Windows.Forms.DockStyle.Right
        Me.lblMode.ForeColor = System.Drawing.Color.Blue
        Me.lblMode.Location = New System.Drawing.Point(643, 0)
        Me.lblMode.Name = "lblMode"
        Me.lblMode.Size = New System.Drawing.Size(149, 20)
        Me.lblMode.TabIndex = 2
        Me.lblMode.Text = "Payroll Mode"
        Me.lblMode.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'prg
        '
        Me.prg.Location = New System.Drawing.Point(197, 2)
        Me.prg.Name = "prg"
        Me.prg.Size = New System.Drawing.Size(407, 16)
        Me.prg.TabIndex = 1
        Me.prg.Visible = False
        '
        'lblProgress
        '
        Me.lblProgress.Location = New System.Drawing.Point(10, 3)
        Me.lblProgress.Name = "lblProgress"
        Me.lblProgress.Size = New System.Drawing.Size(177, 13)
        Me.lblProgress.TabIndex = 0
        Me.lblProgress.Visible = False
        '
        'btnToolPayPayroll
        '
        Me.btnToolPayPayroll.BackColor = System.Drawing.SystemColors.Control
        Me.btnToolPayPayroll.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnToolPayPayroll.Location = New System.Drawing.Point(199, 2)
        Me.btnToolPayPayroll.Name = "btnToolPayPayroll"
        Me.btnToolPayPayroll.Size = New System.Drawing.Size(97, 24)
        Me.btnToolPayPayroll.TabIndex = 2
        Me.btnToolPayPayroll.Text = "Payroll"
        '
        'pnlToolbarPayroll
        '
        Me.pnlToolbarPayroll.Controls.Add(Me.btnToolbarCompany)
        Me.pnlToolbarPayroll.Controls.Add(Me.btnToolPayCompany)
        Me.pnlToolbarPayroll.Controls.Add(Me.btnToolPayEmployees)
        Me.pnlToolbarPayroll.Controls.Add(Me.btnToolPayPayroll)
        Me.pnlToolbarPayroll.Controls.Add(Me.btnToolPayDeposits)
        Me.pnlToolbarPayroll.Controls.Add(Me.btnToolPayChecks)
        Me.pnlToolbarPayroll.Controls.Add(Me.btnToolPayReports)
        Me.pnlToolbarPayroll.Controls.Add(Me.btnToolPayExport)
        Me.pnlToolbarPayroll.Controls.Add(Me.btnToolPayBackup)
        Me.pnlToolbarPayroll.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlToolbarPayroll.Location = New System.Drawing.Point(0, 0)
        Me.pnlToolbarPayroll.Name = "pnlToolbarPayroll"
        Me.pnlToolbarPayroll.Size = New System.Drawing.Size(792, 28)
        Me.pnlToolbarPayroll.TabIndex = 0
        '
        'btnToolbarCompany
        '
        Me.btnToolbarCompany.BackColor = System.Drawing.SystemColors.Control
        Me.btnToolbarCompany.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnToolbarCompany.Location = New System.Drawing.Point(-151, 2)
        Me.btnToolbarCompany.Name = "btnToolbarCompany"
        Me.btnToolbarCompany.Size = New System.Drawing.Size(151, 28)
        Me.btnToolbarCompany.TabIndex = 0
        Me.btnToolbarCompany.Text = "Company"
        '
        'btnToolPayCompany
        '
        Me.btnToolPayCompany.BackColor = System.Drawing.SystemColors.Control
        Me.btnToolPayCompany.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnToolPayCompany.Location = New System.Drawing.Point(1, 2)
        Me.btnToolPayCompany.Name = "btnToolPayCompany"
        Me.btnToolPayCompany.Size = New System.Drawing.Size(97, 24)
        Me.btnToolPayCompany.TabIndex = 0
        Me.btnToolPayCompany.Text = "Company"
        '
        'btnToolPayEmployees
        '
        Me.btnToolPayEmployees.BackColor = System.Drawing.SystemColors.Control
        Me.btnToolPayEmployees.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnToolPayEmployees.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnToolPayEmployees.Location = New System.Drawing.Point(100, 2)
        Me.btnToolPayEmployees.Name = "btnToolPayEmployees"
        Me.btnToolPayEmployees.Size = New System.Drawing.Size(97, 24)
        Me.btnToolPayEmployees.TabIndex = 1
        Me.btnToolPayEmployees.Text = "Employees"
        '
        'btnToolPayChecks
        '
        Me.btnToolPayChecks.BackColor = System.Drawing.SystemColors.Control
        Me.btnToolPayChecks.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnToolPayChecks.Location = New System.Drawing.Point(397, 2)
        Me.btnToolPayChecks.Name = "btnToolPayChecks"
        Me.btnToolPayChecks.Size = New System.Drawing.Size(97, 24)
        Me.btnToolPayChecks.TabIndex = 4
        Me.btnToolPayChecks.Text = "Checks"
        '
        'btnToolPayReports
        '
        Me.btnToolPayReports.BackColor = System.Drawing.SystemColors.Control
        Me.btnToolPayReports.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnToolPayReports.Location = New System.Drawing.Point(496, 2)
        Me.btnToolPayReports.Name = "btnToolPayReports"
        Me.btnToolPayReports.Size = New System.Drawing.Size(97, 24)
        Me.btnToolPayReports.TabIndex = 5
        Me.btnToolPayReports.Text = "Reports"
        '
        'btnToolPayExport
        '
        Me.btnToolPayExport.BackColor = System.Drawing.SystemColors.Control
        Me.btnToolPayExport.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnToolPayExport.Location = New System.Drawing.Point(595, 2)
        Me.btnToolPayExport.Name = "btnToolPayExport"
        Me.btnToolPayExport.Size = New System.Drawing.Size(97, 24)
        Me.btnToolPayExport.TabIndex = 6
        Me.btnToolPayExport.Text = "Export"
        '
        'btnToolPayBackup
        '
        Me.btnToolPayBackup.BackColor = System.Drawing.SystemColors.Control
        Me.btnToolPayBackup.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnToolPayBackup.Location = New System.Drawing.Point(694, 2)
        Me.btnToolPayBackup.Name = "btnToolPayBackup"
        Me.btnToolPayBackup.Size = New System.Drawing.Size(97, 24)
        Me.btnToolPayBackup.TabIndex = 7
        Me.btnToolPayBackup.Text = "Backup"
        '
        'mnuSetupExternalSep
        '
        Me.mnuSetupExternalSep.Index = 8
        Me.mnuSetupExternalSep.Text = "-"
        '
        'mnuUtilities
        '
        Me.mnuUtilities.Index = 5
        Me.mnuUtilities.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuUtilBackup, Me.mnuUtilRestore, Me.mnuUtilBackupSeperator, Me.mnuUtPyDeleteByDate, Me.mnuUtPyDeleteByEmployee, Me.mnuUtPyChangePayDate, Me.mnuUtPyRepairPots, Me.mnuUtPaDeleteByDate, Me.mnuUtPaDeleteByRecipient, Me.mnuUtPaChangePayDate, Me.mnuUtReportLayout, Me.mnuUtTmSeparator, Me.mnuUtTmDeleteByDate, Me.mnuUtTmDeleteByEmployee, Me.mnuUtilWhoSeparator, Me.mnuUtilWho, Me.mnuTechSeperator, Me.mnuTech})
        Me.mnuUtilities.Text = "&Utilities"
        '
        'mnuUtilBackup
        '
        Me.mnuUtilBackup.Index = 0
        Me.mnuUtilBackup.Text = "Backup Company Data..."
        '
        'mnuUtilRestore
        '
        Me.mnuUtilRestore.Index = 1
        Me.mnuUtilRestore.Text = "Restore Company Data..."
        '
        'mnuUtilBackupSeperator
        '
        Me.mnuUtilBackupSeperator.Index = 2
        Me.mnuUtilBackupSeperator.Text = "-"
        '
        'mnuUtPyDeleteByDate
        '
        Me.mnuUtPyDeleteByDate.Index = 3
        Me.mnuUtPyDeleteByDate.Text = "Delete Payroll Data by Date..."
        '
        'mnuUtPyDeleteByEmployee
        '
        Me.mnuUtPyDeleteByEmployee.Index = 4
        Me.mnuUtPyDeleteByEmployee.Text = "Delete Payroll Data by Employee..."
        '
        'mnuUtPyChangePayDate
        '
        Me.mnuUtPyChangePayDate.Index = 5
        Me.mnuUtPyChangePayDate.Text = "Change a Pay Date..."
        '
        'mnuUtPyRepairPots
        '
        Me.mnuUtPyRepairPots.Index = 6
        Me.mnuUtPyRepairPots.Text = "Repair Records Entered Out of Order..."
        '
        'mnuUtPaDeleteByDate
        '
        Me.mnuUtPaDeleteByDate.Index = 7
        Me.mnuUtPaDeleteByDate.Text = "Delete Form 1099 Data by Date..."
        Me.mnuUtPaDeleteByDate.Visible = False
        '
        'mnuUtPaDeleteByRecipient
        '
        Me.mnuUtPaDeleteByRecipient.Index = 8
        Me.mnuUtPaDeleteByRecipient.Text = "Delete Form 1099 Data by Recipient..."
        Me.mnuUtPaDeleteByRecipient.Visible = False
        '
        'mnuUtPaChangePayDate
        '
        Me.mnuUtPaChangePayDate.Index = 9
        Me.mnuUtPaChangePayDate.Text = "Change a Form 1099 Pay Date..."
        Me.mnuUtPaChangePayDate.Visible = False
        '
        'mnuUtReportLayout
        '
        Me.mnuUtReportLayout.Index = 10
        Me.mnuUtReportLayout.Text = "Global Report Layout..."
        '
        'mnuUtTmSeparator
        '
        Me.mnuUtTmSeparator.Index = 11
        Me.mnuUtTmSeparator.Text = "-"
        '
        'mnuUtTmDeleteByDate
        '
        Me.mnuUtTmDeleteByDate.Index = 12
        Me.mnuUtTmDeleteByDate.Text = "Delete Timesheet Data by Date..."
        '
        'mnuUtTmDeleteByEmployee
        '
        Me.mnuUtTmDeleteByEmployee.Index = 13
        Me.mnuUtTmDeleteByEmployee.Text = "Delete Timesheet Data by Employee..."
        '
        'mnuUtilWhoSeparator
        '
        Me.mnuUtilWhoSeparator.Index = 14
        Me.mnuUtilWhoSeparator.Text = "-"
        '
        'mnuUtilWho
        '
        Me.mnuUtilWho.Index = 15
        Me.mnuUtilWho.Text = "Who Am I"
        '
        'mnuTech
        '
        Me.mnuTech.Index = 17
        Me.mnuTech.Text = "Enable Tech Support Functions"
        '
        'mnuHelp
        '
        Me.mnuHelp.Index = 6
        Me.mnuHelp.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuHelp_Contents, Me.mnuHelp_Index, Me.mnuHelp_Search, Me.mnuHelp_TipOfWeekSeparator, Me.mnuHelp_TipOfWeek, Me.mnuHelp_Web, Me.mnuAboutSeparator, Me.mnuAboutTechSupport, Me.mnuAbout})
        Me.mnuHelp.Text = "&Help"
        '
        'mnuHelp_Contents
        '
        Me.mnuHelp_Contents.Index = 0
        Me.mnuHelp_Contents.Text = "Contents..."
        '
        'mnuHelp_Index
        '
        Me.mnuHelp_Index.Index = 1
        Me.mnuHelp_Index.Text = "Index..."
        '
        'mnuHelp_Search
        '
        Me.mnuHelp_Search.Index = 2
        Me.mnuHelp_Search.Text = "Search..."
        '
        'mnuHelp_TipOfWeekSeparator
        '
        Me.mnuHelp_TipOfWeekSeparator.Index = 3
        Me.mnuHelp_TipOfWeekSeparator.Text = "-"
        '
        'mnuHelp_TipOfWeek
        '
        Me.mnuHelp_TipOfWeek.Index = 4
        Me.mnuHelp_TipOfWeek.Text = "Show Tip of the Week"
        '
        'mnuHelp_Web
        '
        Me.mnuHelp_Web.Index = 5
        Me.mnuHelp_Web.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuWeb_RenbeTix, Me.mnuWeb_Sep, Me.mnuWeb_IRS, Me.mnuWeb_SSA, Me.mnuWeb_DOL})
        Me.mnuHelp_Web.Text = "Web Resources"
        '
        'mnuWeb_RenbeTix
        '
        Me.mnuWeb_RenbeTix.Index = 0
        Me.mnuWeb_RenbeTix.Text = "RenbeTix Home Page"
        '
        'mnuWeb_Sep
        '
        Me.mnuWeb_Sep.Index = 1
        Me.mnuWeb_Sep.Text = "-"
        '
        'mnuWeb_IRS
        '
        Me.mnuWeb_IRS.Index = 2
        Me.mnuWeb_IRS.Text = "Internal Revenue Service"
        '
        'mnuWeb_SSA
        '
        Me.mnuWeb_SSA.Index = 3
        Me.mnuWeb_SSA.Text = "Social Security Administration"
        '
        'mnuWeb_DOL
        '
        Me.mnuWeb_DOL.Index = 4
        Me.mnuWeb_DOL.Text = "US Department of Labor"
        '
        'mnuAboutSeparator
        '
        Me.mnuAboutSeparator.Index = 6
        Me.mnuAboutSeparator.Text = "-"
        '
        'mnuAboutTechSupport
        '
        Me.mnuAboutTechSupport.Index = 7
        Me.mnuAboutTechSupport.Text = "Technical Support..."
        '
        'mnuFile
        '
        Me.mnuFile.Index = 0
        Me.mnuFile.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFileNew, Me.mnuFileOpen, Me.mnuFileClose, Me.mnuFileDelete, Me.mnuImportExportSep, Me.mnuImport, Me.mnuExport, Me.mnuSystemSep, Me.mnuUserSettings, Me.mnuSystemSettings, Me.mnuLastFourSep, Me.mnuLastFour0, Me.mnuLastFour1, Me.mnuLastFour2, Me.mnuLastFour3, Me.mnuExitSep, Me.mnuExitLogOff, Me.mnuExit})
        Me.mnuFile.Text = "&File"
        '
        'mnuFileNew
        '
        Me.mnuFileNew.Index = 0
        Me.mnuFileNew.Text = "&New Company..."
        '
        'mnuFileOpen
        '
        Me.mnuFileOpen.Index = 1
        Me.mnuFileOpen.Text = "&Open Company..."
        '
        'mnuFileClose
        '
        Me.mnuFileClose.Index = 2
        Me.mnuFileClose.Text = "&Close Company"
        '
        'mnuFileDelete
        '
        Me.mnuFileDelete.Index = 3
        Me.mnuFileDelete.Text = "Delete Company..."
        '
        'mnuImportExportSep
        '
        Me.mnuImportExportSep.Index = 4
        Me.mnuImportExportSep.Text = "-"
        '
        'mnuImport
        '
        Me.mnuImport.Index = 5
        Me.mnuImport.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuImPayroll, Me.mnuImTimesheet, Me.mnuImEmployees, Me.mnuImForm1099, Me.mnuImRecipients, Me.mnuImLegacy})
        Me.mnuImport.Text = "Import"
        '
        'mnuImPayroll
        '
        Me.mnuImPayroll.Index = 0
        Me.mnuImPayroll.Text = "Payroll Data..."
        '
        'mnuImTimesheet
        '
        Me.mnuImTimesheet.Index = 1
        Me.mnuImTimesheet.Text = "Timesheet Data..."
        '
        'mnuImEmployees
        '
        Me.mnuImEmployees.Index = 2
        Me.mnuImEmployees.Text = "Employee Data..."
        '
        'mnuImForm1099
        '
        Me.mnuImForm1099.Index = 3
        Me.mnuImForm1099.Text = "Form 1099 Data..."
        '
        'mnuImRecipients
        '
        Me.mnuImRecipients.Index = 4
        Me.mnuImRecipients.Text = "Form 1099 Recipient Data..."
        '
        'mnuImLegacy
        '
        Me.mnuImLegacy.Index = 5
        Me.mnuImLegacy.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuImLegacyEmLimited, Me.mnuImLegacyEmComplete, Me.mnuImLegacyRcLimited, Me.mnuImLegacyRcComplete, Me.mnuImPyStandard, Me.mnuImPyAdvanced})
        Me.mnuImLegacy.Text = "Legacy Imports"
        '
        'mnuImLegacyEmLimited
        '
        Me.mnuImLegacyEmLimited.Index = 0
        Me.mnuImLegacyEmLimited.Text = "Employee Data - Limited Format..."
        '
        'mnuImLegacyEmComplete
        '
        Me.mnuImLegacyEmComplete.Index = 1
        Me.mnuImLegacyEmComplete.Text = "Employee Data - Complete Format..."
        '
        'mnuImLegacyRcLimited
        '
        Me.mnuImLegacyRcLimited.Index = 2
        Me.mnuImLegacyRcLimited.Text = "Recipient Data - Limited Format..."
        Me.mnuImLegacyRcLimited.Visible = False
        '
        'mnuImLegacyRcComplete
        '
        Me.mnuImLegacyRcComplete.Index = 3
        Me.mnuImLegacyRcComplete.Text = "Recipient Data - Complete Format..."
        '
        'mnuImPyStandard
        '
        Me.mnuImPyStandard.Index = 4
        Me.mnuImPyStandard.Text = "Payroll Data - Standard..."
        '
        'mnuImPyAdvanced
        '
        Me.mnuImPyAdvanced.Index = 5
        Me.mnuImPyAdvanced.Text = "Payroll Data - Advanced..."
        '
        'mnuExport
        '
        Me.mnuExport.Index = 6
        Me.mnuExport.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuExportPayroll, Me.mnuExEmployees, Me.mnuExRecipients, Me.mnuExLegacy})
        Me.mnuExport.Text = "Export"
        '
        'mnuExportPayroll
        '
        Me.mnuExportPayroll.Index = 0
        Me.mnuExportPayroll.Text = "Payroll Data..."
        '
        'mnuExEmployees
        '
        Me.mnuExEmployees.Index = 1
        Me.mnuExEmployees.Text = "Employee Data..."
        '
        'mnuExRecipients
        '
        Me.mnuExRecipients.Index = 2
        Me.mnuExRecipients.Text = "Form 1099 Recipient Data..."
        Me.mnuExRecipients.Visible = False
        '
        'mnuExLegacy
        '
        Me.mnuExLegacy.Index = 3
        Me.mnuExLegacy.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuExLegacyEmLimited, Me.mnuExLegacyEmComplete, Me.mnuExLegacyRcLimited, Me.mnuExLegacyRcComplete})
        Me.mnuExLegacy.Text = "Legacy Exports"
        '
        'mnuExLegacyEmLimited
        '
        Me.mnuExLegacyEmLimited.Index = 0
        Me.mnuExLegacyEmLimited.Text = "Employee Data - Limited Format..."
        '
        'mnuExLegacyEmComplete
        '
        Me.mnuExLegacyEmComplete.Index = 1
        Me.mnuExLegacyEmComplete.Text = "Employee Data - Complete Format..."
        '
        'mnuExLegacyRcLimited
        '
        Me.mnuExLegacyRcLimited.Index = 2
        Me.mnuExLegacyRcLimited.Text = "Recipient Data - Limited Format..."
        Me.mnuExLegacyRcLimited.Visible = False
        '
        'mnuExLegacyRcComplete
        '
        Me.mnuExLegacyRcComplete.Index = 3
        Me.mnuExLegacyRcComplete.Text = "Recipient Data - Complete Format..."
        Me.mnuExLegacyRcComplete.Visible = False
        '
        'mnuSystemSep
        '
        Me.mnuSystemSep.Index = 7
        Me.mnuSystemSep.Text = "-"
        '
        'mnuUserSettings
        '
        Me.mnuUserSettings.Index = 8
        Me.mnuUserSettings.Text = "&User Settings..."
        '
        'mnuSystemSettings
        '
        Me.mnuSystemSettings.Index = 9
        Me.mnuSystemSettings.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuPasswordOption, Me.mnuDatabaseOption, Me.mnuEmailSetup, Me.mnuPrinterOptions})
        Me.mnuSystemSettings.Text = "System Settings"
        '
        'mnuPasswordOption
        '
        Me.mnuPasswordOption.Index = 0
        Me.mnuPasswordOption.Text = "Password Options..."
        '
        'mnuDatabaseOption
        '
        Me.mnuDatabaseOption.Index = 1
        Me.mnuDatabaseOption.Text = "Database Option..."
        '
        'mnuEmailSetup
        '
        Me.mnuEmailSetup.Index = 2
        Me.mnuEmailSetup.Text = "Email Setup..."
        '
        'mnuPrinterOptions
        '
        Me.mnuPrinterOptions.Index = 3
        Me.mnuPrinterOptions.Text = "Report Printer Options..."
        '
        'mnuLastFourSep
        '
        Me.mnuLastFourSep.Index = 10
        Me.mnuLastFourSep.Text = "-"
        '
        'mnuLastFour0
        '
        Me.mnuLastFour0.Index = 11
        Me.mnuLastFour0.Text = "LastFour0"
        '
        'mnuLastFour1
        '
        Me.mnuLastFour1.Index = 12
        Me.mnuLastFour1.Text = "LastFour1"
        '
        'mnuLastFour2
        '
        Me.mnuLastFour2.Index = 13
        Me.mnuLastFour2.Text = "LastFour2"
        '
        'mnuLastFour3
        '
        Me.mnuLastFour3.Index = 14
        Me.mnuLastFour3.Text = "LastFour3"
        '
        'mnuExitSep
        '
        Me.mnuExitSep.Index = 15
        Me.mnuExitSep.Text = "-"
        '
        'mnuExitLogOff
        '
        Me.mnuExitLogOff.Index = 16
        Me.mnuExitLogOff.Text = "&Log Off"
        '
        'mnuExit
        '
        Me.mnuExit.Index = 17
        Me.mnuExit.Text = "E&xit"
        '
        'mnuSetupUsers
        '
        Me.mnuSetupUsers.Index = 10
        Me.mnuSetupUsers.Text = "Manage &Users..."
        '
        'mnuSetup
        '
        Me.mnuSetup.Index = 1
        Me.mnuSetup.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuSetupCo, Me.mnuSetupEm, Me.mnuSetupRc, Me.mnuSetupGlobalSep, Me.mnuSetupDDOrg, Me.mnuSetupMMSubmitter, Me.mnuSetup3rdParty, Me.mnuSetupTaxFormPreparer, Me.mnuSetupExternalSep, Me.mnuSetupPassword, Me.mnuSetupUsers, Me.mnuSetupActivationCode, Me.mnuSetupCheckEditor})
        Me.mnuSetup.Text = "&Setup"
        '
        'mnuSetupCo
        '
        Me.mnuSetupCo.Index = 0
        Me.mnuSetupCo.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuSetupCoSetup, Me.mnuSetupInc, Me.mnuSetupTax, Me.mnuSetupDed, Me.mnuSetupLv, Me.mnuSetup1099MISCCmp, Me.mnuSetup1099DIVCmp, Me.mnuSetup1099INTCmp, Me.mnuSetup1099RCmp, Me.mnuSetup1099Tax, Me.mnuSetup1099Ded, Me.mnuSetupCoDpoList, Me.mnuSetupCkAct})
        Me.mnuSetupCo.Text = "&Company"
        '
        'mnuSetupCoSetup
        '
        Me.mnuSetupCoSetup.Index = 0
        Me.mnuSetupCoSetup.Text = "Company Setup"
        '
        'mnuSetupInc
        '
        Me.mnuSetupInc.Index = 1
        Me.mnuSetupInc.Text = "Income List..."
        '
        'mnuSetupTax
        '
        Me.mnuSetupTax.Index = 2
        Me.mnuSetupTax.Text = "Tax List..."
        '
        'mnuSetupDed
        '
        Me.mnuSetupDed.Index = 3
        Me.mnuSetupDed.Text = "Deduction List..."
        '
        'mnuSetupLv
        '
        Me.mnuSetupLv.Index = 4
        Me.mnuSetupLv.Text = "Leave Type List..."
        '
        'mnuSetup1099MISCCmp
        '
        Me.mnuSetup1099MISCCmp.Index = 5
        Me.mnuSetup1099MISCCmp.Text = "Form 1099 - MISC Compensation List..."
        '
        'mnuSetup1099DIVCmp
        '
        Me.mnuSetup1099DIVCmp.Index = 6
        Me.mnuSetup1099DIVCmp.Text = "Form 1099 - DIV Compensation List..."
        '
        'mnuSetup1099INTCmp
        '
        Me.mnuSetup1099INTCmp.Index = 7
        Me.mnuSetup1099INTCmp.Text = "Form 1099 - INT Compensation List..."
        '
        'mnuSetup1099RCmp
        '
        Me.mnuSetup1099RCmp.Index = 8
        Me.mnuSetup1099RCmp.Text = "Form 1099 - R Compensation List..."
        '
        'mnuSetup1099Tax
        '
        Me.mnuSetup1099Tax.Index = 9
        Me.mnuSetup1099Tax.Text = "Tax List..."
        '
        'mnuSetup1099Ded
        '
        Me.mnuSetup1099Ded.Index = 10
        Me.mnuSetup1099Ded.Text = "Deduction List..."
        '
        'mnuSetupCoDpoList
        '
        Me.mnuSetupCoDpoList.Index = 11
        Me.mnuSetupCoDpoList.Text = "Deposit Type List..."
        '
        'mnuSetupCkAct
        '
        Me.mnuSetupCkAct.Index = 12
        Me.mnuSetupCkAct.Text = "Checking Account List..."
        '
        'mnuSetupEm
        '
        Me.mnuSetupEm.Index = 1
        Me.mnuSetupEm.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuSetupEmSelection, Me.mnuSetupEmSettings, Me.mnuSetupEmGroups, Me.mnuSetupEmCustom})
        Me.mnuSetupEm.Text = "&Employees"
        '
        'mnuSetupEmSelection
        '
        Me.mnuSetupEmSelection.Index = 0
        Me.mnuSetupEmSelection.Text = "Employee Selection..."
        '
        'mnuSetupEmSettings
        '
        Me.mnuSetupEmSettings.Index = 1
        Me.mnuSetupEmSettings.Text = "Settings..."
        '
        'mnuSetupEmGroups
        '
        Me.mnuSetupEmGroups.Index = 2
        Me.mnuSetupEmGroups.Text = "Groups..."
        '
        'mnuSetupEmCustom
        '
        Me.mnuSetupEmCustom.Index = 3
        Me.mnuSetupEmCustom.Text = "Custom Fields..."
        '
        'mnuSetupRc
        '
        Me.mnuSetupRc.Index = 2
        Me.mnuSetupRc.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuSetupRcSelection, Me.mnuSetupRcSettings, Me.mnuSetupRcGroups, Me.mnuSetupRcCustom})
        Me.mnuSetupRc.Text = "Recipients"
        '
        'mnuSetupRcSelection
        '
        Me.mnuSetupRcSelection.Index = 0
        Me.mnuSetupRcSelection.Text = "Recipient Selection..."
        '
        'mnuSetupRcSettings
        '
        Me.mnuSetupRcSettings.Index = 1
        Me.mnuSetupRcSettings.Text = "Settings..."
        '
        'mnuSetupRcGroups
        '
        Me.mnuSetupRcGroups.Index = 2
        Me.mnuSetupRcGroups.Text = "Groups..."
        '
        'mnuSetupRcCustom
        '
        Me.mnuSetupRcCustom.Index = 3
        Me.mnuSetupRcCustom.Text = "Custom Fields..."
        '
        'mnuSetupGlobalSep
        '
        Me.mnuSetupGlobalSep.Index = 3
        Me.mnuSetupGlobalSep.Text = "-"
        '
        'mnuSetupDDOrg
        '
        Me.mnuSetupDDOrg.Index = 4
        Me.mnuSetupDDOrg.Text = "Direct Deposit Originators..."
        '
        'mnuSetupMMSubmitter
        '
        Me.mnuSetupMMSubmitter.Index = 5
        Me.mnuSetupMMSubmitter.Text = "Magnetic Media Submitter..."
        '
        'mnuSetup3rdParty
        '
        Me.mnuSetup3rdParty.Index = 6
        Me.mnuSetup3rdParty.Text = "Third Party Designee..."
        '
        'mnuSetupTaxFormPreparer
        '
        Me.mnuSetupTaxFormPreparer.Index = 7
        Me.mnuSetupTaxFormPreparer.Text = "Tax Form Preparer..."
        '
        'mnuSetupPassword
        '
        Me.mnuSetupPassword.Index = 9
        Me.mnuSetupPassword.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuPasswordSystem, Me.mnuPasswordCompany})
        Me.mnuSetupPassword.Text = "Password"
        '
        'mnuPasswordSystem
        '
        Me.mnuPasswordSystem.Index = 0
        Me.mnuPasswordSystem.Text = "System..."
        '
        'mnuPasswordCompany
        '
        Me.mnuPasswordCompany.Index = 1
        Me.mnuPasswordCompany.Text = "Company..."
        '
        'mnuSetupActivationCode
        '
        Me.mnuSetupActivationCode.Index = 11
        Me.mnuSetupActivationCode.Text = "&Activation Codes..."
        '
        'mnuSetupCheckEditor
        '
        Me.mnuSetupCheckEditor.Index = 12
        Me.mnuSetupCheckEditor.Text = "Check &Editor"
        '
        'mnuMain
        '
        Me.mnuMain.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFile, Me.mnuSetup, Me.mnuActivities, Me.mnuReports, Me.mnuReports1099, Me.mnuUtilities, Me.mnuHelp, Me.mnuTest})
        '
        'mnuActivities
        '
        Me.mnuActivities.Index = 2
        Me.mnuActivities.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuActData, Me.mnuActCk, Me.mnuActDD, Me.mnuActReconcile, Me.mnuActSep, Me.mnuActLabels, Me.mnuActWorksheets, Me.mnuActExternalSep, Me.mnuActRemote, Me.mnuActExternalInvoice, Me.mnuModeSep, Me.mnuMode})
        Me.mnuActivities.Text = "&Activities"
        '
        'mnuActData
        '
        Me.mnuActData.Index = 0
        Me.mnuActData.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuActDataPay, Me.mnuActDataTime, Me.mnuActDataDpo})
        Me.mnuActData.Text = "Enter Data"
        '
        'mnuActDataPay
        '
        Me.mnuActDataPay.Index = 0
        Me.mnuActDataPay.Text = "Enter Payroll Data..."
        '
        'mnuActDataTime
        '
        Me.mnuActDataTime.Index = 1
        Me.mnuActDataTime.Text = "Enter Timesheet Data..."
        '
        'mnuActDataDpo
        '
        Me.mnuActDataDpo.Index = 2
        Me.mnuActDataDpo.Text = "Enter Deposit and Payment Data..."
        '
        'mnuActCk
        '
        Me.mnuActCk.Index = 1
        Me.mnuActCk.Text = "Print Checks..."
        '
        'mnuActDD
        '
        Me.mnuActDD.Index = 2
        Me.mnuActDD.Text = "Process Direct Deposit..."
        '
        'mnuActReconcile
        '
        Me.mnuActReconcile.Index = 3
        Me.mnuActReconcile.Text = "Reconcile Checking Account..."
        '
        'mnuActSep
        '
        Me.mnuActSep.Index = 4
        Me.mnuActSep.Text = "-"
        '
        'mnuActLabels
        '
        Me.mnuActLabels.Index = 5
        Me.mnuActLabels.Text = "Print Labels..."
        '
        'mnuActWorksheets
        '
        Me.mnuActWorksheets.Index = 6
        Me.mnuActWorksheets.Text = "Print Worksheets..."
        '
        'mnuActExternalSep
        '
        Me.mnuActExternalSep.Index = 7
        Me.mnuActExternalSep.Text = "-"
        '
        'mnuActRemote
        '
        Me.mnuActRemote.Index = 8
        Me.mnuActRemote.Text = "Remote Data System Manager..."
        Me.mnuActRemote.Visible = False
        '
        'mnuActExternalInvoice
        '
        Me.mnuActExternalInvoice.Index = 9
        Me.mnuActExternalInvoice.Text = "Create Invoice..."
        '
        'mnuModeSep
        '
        Me.mnuModeSep.Index = 10
        Me.mnuModeSep.Text = "-"
        '
        'mnuMode
        '
        Me.mnuMode.Index = 11
        Me.mnuMode.Text = "Switch Mode"
        '
        'mnuReports
        '
        Me.mnuReports.Index = 3
        Me.mnuReports.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuRpPD, Me.mnuRpTX, Me.mnuRpDN, Me.mnuRpSM, Me.mnuRpCM, Me.mnuRpMN, Me.mnuRpLV, Me.mnuRpTM, Me.mnuRpDP, Me.mnuRpOT, Me.mnuRpStack, Me.mnuRpConsolidatedSep, Me.mnuRpConsolidated, Me.mnuRpStackSets})
        Me.mnuReports.Text = "&Reports"
        '
        'mnuRpPD
        '
        Me.mnuRpPD.Index = 0
        Me.mnuRpPD.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuRpPD_PayDates, Me.mnuRpPD_Totals, Me.mnuRpPD_Deposit, Me.mnuRpPD_GeneralLedger, Me.mnuRpPD_GLDept, Me.mnuRpPD_Summary, Me.mnuRpPD_Details, Me.mnuRpPD_Records, Me.mnuRpPD_CheckRegister})
        Me.mnuRpPD.Text = "Pay Date Reports"
        '
        'mnuRpPD_PayDates
        '
        Me.mnuRpPD_PayDates.Index = 0
        Me.mnuRpPD_PayDates.Text = "Payroll Pay Date List"
        '
        'mnuRpPD_Totals
        '
        Me.mnuRpPD_Totals.Index = 1
        Me.mnuRpPD_Totals.Text = "Payroll Totals Report..."
        '
        'mnuRpPD_Deposit
        '
        Me.mnuRpPD_Deposit.Index = 2
        Me.mnuRpPD_Deposit.Text = "Payroll Deposit Requirement Report..."
        '
        'mnuRpPD_GeneralLedger
        '
        Me.mnuRpPD_GeneralLedger.Index = 3
        Me.mnuRpPD_GeneralLedger.Text = "General Ledger Report..."
        '
        'mnuRpPD_GLDept
        '
        Me.mnuRpPD_GLDept.Index = 4
        Me.mnuRpPD_GLDept.Text = "General Ledger by Dept/Job..."
        '
        'mnuRpPD_Summary
        '
        Me.mnuRpPD_Summary.Index = 5
        Me.mnuRpPD_Summary.Text = "Summary"
        '
        'mnuRpPD_Details
        '
        Me.mnuRpPD_Details.Index = 6
        Me.mnuRpPD_Details.Text = "Payroll Details Report..."
        '
        'mnuRpPD_Records
        '
        Me.mnuRpPD_Records.Index = 7
        Me.mnuRpPD_Records.Text = "Payroll Records Report..."
        '
        'mnuRpPD_CheckRegister
        '
        Me.mnuRpPD_CheckRegister.Index = 8
        Me.mnuRpPD_CheckRegister.Text = "Check Register Report..."
        '
        'mnuRpTX
        '
        Me.mnuRpTX.Index = 1
        Me.mnuRpTX.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuRpTX_Status, Me.mnuRpTX_LiabilityByDeposit, Me.mnuRpTX_LiabilityByTax, Me.mnuRpTX_StateReports, Me.mnuRpTX_LocalReports, Me.mnuRpTX_FUTA, Me.mnuRpTX_Form941, Me.mnuRpTX_FormW2, Me.mnuRpTX_FormW3, Me.mnuRpTX_AuxReports})
        Me.mnuRpTX.Text = "Tax Reports"
        '
        'mnuRpTX_Status
        '
        Me.mnuRpTX_Status.Index = 0
        Me.mnuRpTX_Status.Text = "Tax Status Report"
        '
        'mnuRpTX_LiabilityByDeposit
        '
        Me.mnuRpTX_LiabilityByDeposit.Index = 1
        Me.mnuRpTX_LiabilityByDeposit.Text = "Tax Liability by Deposit Type Report..."
        '
        'mnuRpTX_LiabilityByTax
        '
        Me.mnuRpTX_LiabilityByTax.Index = 2
        Me.mnuRpTX_LiabilityByTax.Text = "Tax Liability by Tax Report.."
        '
        'mnuRpTX_StateReports
        '
        Me.mnuRpTX_StateReports.Index = 3
        Me.mnuRpTX_StateReports.Text = "State Tax Reports..."
        '
        'mnuRpTX_LocalReports
        '
        Me.mnuRpTX_LocalReports.Index = 4
        Me.mnuRpTX_LocalReports.Text = "Local Tax Reports..."
        '
        'mnuRpTX_FUTA
        '
        Me.mnuRpTX_FUTA.Index = 5
        Me.mnuRpTX_FUTA.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuRpTX_FUTA_940, Me.mnuRpTX_FUTA_940EZ, Me.mnuRpTX_FUTA_WageList, Me.mnuRpTX_FUTA_ExemptList})
        Me.mnuRpTX_FUTA.Text = "FUTA Reports"
        '
        'mnuRpTX_FUTA_940
        '
        Me.mnuRpTX_FUTA_940.Index = 0
        Me.mnuRpTX_FUTA_940.Text = "Form 940"
        '
        'mnuRpTX_FUTA_940EZ
        '
        Me.mnuRpTX_FUTA_940EZ.Index = 1
        Me.mnuRpTX_FUTA_940EZ.Text = "Form 940-EZ"
        '
        'mnuRpTX_FUTA_WageList
        '
        Me.mnuRpTX_FUTA_WageList.Index = 2
        Me.mnuRpTX_FUTA_WageList.Text = "FUTA Wage List"
        '
        'mnuRpTX_FUTA_ExemptList
        '
        Me.mnuRpTX_FUTA_ExemptList.Index = 3
        Me.mnuRpTX_FUTA_ExemptList.Text = "FUTA Exempt List"
        '
        'mnuRpTX_Form941
        '
        Me.mnuRpTX_Form941.Index = 6
        Me.mnuRpTX_Form941.Text = "Form 941..."
        '
        'mnuRpTX_FormW2
        '
        Me.mnuRpTX_FormW2.Index = 7
        Me.mnuRpTX_FormW2.Text = "Form W-2..."
        '
        'mnuRpTX_FormW3
        '
        Me.mnuRpTX_FormW3.Index = 8
        Me.mnuRpTX_FormW3.Text = "Form W-3"
        '
        'mnuRpTX_AuxReports
        '
        Me.mnuRpTX_AuxReports.Index = 9
        Me.mnuRpTX_AuxReports.Text = "Auxiliary Tax Reports..."
        '
        'mnuRpDN
        '
        Me.mnuRpDN.Index = 2
        Me.mnuRpDN.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuRpDN_Status, Me.mnuRpDN_LiabilityByDeposit, Me.mnuRpDN_LiabilityByDeduction, Me.mnuRpDN_Retirement})
        Me.mnuRpDN.Text = "Deduction Reports"
        '
        'mnuRpDN_Status
        '
        Me.mnuRpDN_Status.Index = 0
        Me.mnuRpDN_Status.Text = "Deduction Status Report"
        '
        'mnuRpDN_LiabilityByDeposit
        '
        Me.mnuRpDN_LiabilityByDeposit.Index = 1
        Me.mnuRpDN_LiabilityByDeposit.Text = "Deduction Liability by Deposit Type Report..."
        '
        'mnuRpDN_LiabilityByDeduction
        '
        Me.mnuRpDN_LiabilityByDeduction.Index = 2
        Me.mnuRpDN_LiabilityByDeduction.Text = "Deduction Liabilty by Deduction Report..."
        '
        'mnuRpDN_Retirement
        '
        Me.mnuRpDN_Retirement.Index = 3
        Me.mnuRpDN_Retirement.Text = "Retirement Plan Summary..."
        '
        'mnuRpSM
        '
        Me.mnuRpSM.Index = 3
        Me.mnuRpSM.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuRpSM_Overview, Me.mnuRpSM_Income, Me.mnuRpSM_TaxDed, Me.mnuRpSM_User0, Me.mnuRpSM_User1, Me.mnuRpSM_User2, Me.mnuRpSM_User3, Me.mnuRpSM_User4, Me.mnuRpSM_User5, Me.mnuRpSM_ByEmployee0, Me.mnuRpSM_ByEmployee1})
        Me.mnuRpSM.Text = "Summary Reports"
        '
        'mnuRpSM_Overview
        '
        Me.mnuRpSM_Overview.Index = 0
        Me.mnuRpSM_Overview.Text = "Overview"
        '
        'mnuRpSM_Income
        '
        Me.mnuRpSM_Income.Index = 1
        Me.mnuRpSM_Income.Text = "Income"
        '
        'mnuRpSM_TaxDed
        '
        Me.mnuRpSM_TaxDed.Index = 2
        Me.mnuRpSM_TaxDed.Text = "Tax/Ded"
        '
        'mnuRpSM_User0
        '
        Me.mnuRpSM_User0.Index = 3
        Me.mnuRpSM_User0.Text = "User0"
        '
        'mnuRpSM_User1
        '
        Me.mnuRpSM_User1.Index = 4
        Me.mnuRpSM_User1.Text = "User1"
        '
        'mnuRpSM_User2
        '
        Me.mnuRpSM_User2.Index = 5
        Me.mnuRpSM_User2.Text = "User2"
        '
        'mnuRpSM_User3
        '
        Me.mnuRpSM_User3.Index = 6
        Me.mnuRpSM_User3.Text = "User3"
        '
        'mnuRpSM_User4
        '
        Me.mnuRpSM_User4.Index = 7
        Me.mnuRpSM_User4.Text = "User4"
        '
        'mnuRpSM_User5
        '
        Me.mnuRpSM_User5.Index = 8
        Me.mnuRpSM_User5.Text = "User5"
        '
        'mnuRpSM_ByEmployee0
        '
        Me.mnuRpSM_ByEmployee0.Index = 9
        Me.mnuRpSM_ByEmployee0.Text = "ByEmployee0"
        '
        'mnuRpSM_ByEmployee1
        '
        Me.mnuRpSM_ByEmployee1.Index = 10
        Me.mnuRpSM_ByEmployee1.Text = "ByEmployee1"
        '
        'mnuRpCM
        '
        Me.mnuRpCM.Index = 4
        Me.mnuRpCM.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuRpCM_Overview, Me.mnuRpCM_Income, Me.mnuRpCM_TaxDed, Me.mnuRpCM_User0, Me.mnuRpCM_User1, Me.mnuRpCM_User2, Me.mnuRpCM_User3, Me.mnuRpCM_User4, Me.mnuRpCM_User5})
        Me.mnuRpCM.Text = "Combined Reports"
        '
        'mnuRpCM_Overview
        '
        Me.mnuRpCM_Overview.Index = 0
        Me.mnuRpCM_Overview.Text = "Overview"
        '
        'mnuRpCM_Income
        '
        Me.mnuRpCM_Income.Index = 1
        Me.mnuRpCM_Income.Text = "Income"
        '
        'mnuRpCM_TaxDed
        '
        Me.mnuRpCM_TaxDed.Index = 2
        Me.mnuRpCM_TaxDed.Text = "Tax/Ded"
        '
        'mnuRpCM_User0
        '
        Me.mnuRpCM_User0.Index = 3
        Me.mnuRpCM_User0.Text = "User0"
        '
        'mnuRpCM_User1
        '
        Me.mnuRpCM_User1.Index = 4
        Me.mnuRpCM_User1.Text = "User1"
        '
        'mnuRpCM_User2
        '
        Me.mnuRpCM_User2.Index = 5
        Me.mnuRpCM_User2.Text = "User2"
        '
        'mnuRpCM_User3
        '
        Me.mnuRpCM_User3.Index = 6
        Me.mnuRpCM_User3.Text = "User3"
        '
        'mnuRpCM_User4
        '
        Me.mnuRpCM_User4.Index = 7
        Me.mnuRpCM_User4.Text = "User4"
        '
        'mnuRpCM_User5
        '
        Me.mnuRpCM_User5.Index = 8
        Me.mnuRpCM_User5.Text = "User5"
        '
        'mnuRpMN
        '
        Me.mnuRpMN.Index = 5
        Me.mnuRpMN.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuRpMN_AddressList, Me.mnuRpMN_BirthdayList, Me.mnuRpMN_LastRaise, Me.mnuRpMN_User0, Me.mnuRpMN_User1, Me.mnuRpMN_User2, Me.mnuRpMN_User3, Me.mnuRpMN_User4, Me.mnuRpMN_User5, Me.mnuRpMN_Education, Me.mnuRpMN_NewHire, Me.mnuRpMN_Terminated})
        Me.mnuRpMN.Text = "Management Reports"
        '
        'mnuRpMN_AddressList
        '
        Me.mnuRpMN_AddressList.Index = 0
        Me.mnuRpMN_AddressList.Text = "Address List"
        '
        'mnuRpMN_BirthdayList
        '
        Me.mnuRpMN_BirthdayList.Index = 1
        Me.mnuRpMN_BirthdayList.Text = "Birthday List"
        '
        'mnuRpMN_LastRaise
        '
        Me.mnuRpMN_LastRaise.Index = 2
        Me.mnuRpMN_LastRaise.Text = "Last Raise"
        '
        'mnuRpMN_User0
        '
        Me.mnuRpMN_User0.Index = 3
        Me.mnuRpMN_User0.Text = "User0"
        '
        'mnuRpMN_User1
        '
        Me.mnuRpMN_User1.Index = 4
        Me.mnuRpMN_User1.Text = "User1"
        '
        'mnuRpMN_User2
        '
        Me.mnuRpMN_User2.Index = 5
        Me.mnuRpMN_User2.Text = "User2"
        '
        'mnuRpMN_User3
        '
        Me.mnuRpMN_User3.Index = 6
        Me.mnuRpMN_User3.Text = "User3"
        '
        'mnuRpMN_User4
        '
        Me.mnuRpMN_User4.Index = 7
        Me.mnuRpMN_User4.Text = "User4"
        '
        'mnuRpMN_User5
        '
        Me.mnuRpMN_User5.Index = 8
        Me.mnuRpMN_User5.Text = "User5"
        '
        'mnuRpMN_Education
        '
        Me.mnuRpMN_Education.Index = 9
        Me.mnuRpMN_Education.Text = "Education && Training..."
        '
        'mnuRpMN_NewHire
        '
        Me.mnuRpMN_NewHire.Index = 10
        Me.mnuRpMN_NewHire.Text = "New Hire"
        '
        'mnuRpMN_Terminated
        '
        Me.mnuRpMN_Terminated.Index = 11
        Me.mnuRpMN_Terminated.Text = "Terminated"
        '
        'mnuRpLV
        '
        Me.mnuRpLV.Index = 6
        Me.mnuRpLV.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuRpLV_Summary, Me.mnuRpLV_Balances, Me.mnuRpLV_Details})
        Me.mnuRpLV.Text = "Leave Reports"
        '
        'mnuRpLV_Summary
        '
        Me.mnuRpLV_Summary.Index = 0
        Me.mnuRpLV_Summary.Text = "Leave Summary Reports..."
        '
        'mnuRpLV_Balances
        '
        Me.mnuRpLV_Balances.Index = 1
        Me.mnuRpLV_Balances.Text = "Leave Balances Report"
        '
        'mnuRpLV_Details
        '
        Me.mnuRpLV_Details.Index = 2
        Me.mnuRpLV_Details.Text = "Leave Details Report..."
        '
        'mnuRpTM
        '
        Me.mnuRpTM.Index = 7
        Me.mnuRpTM.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuRpTM_Dates, Me.mnuRpTM_Daily, Me.mnuRpTM_ByEmployee, Me.mnuRpTM_Summary, Me.mnuRpTM_Certified})
        Me.mnuRpTM.Text = "Timesheet Reports"
        '
        'mnuRpTM_Dates
        '
        Me.mnuRpTM_Dates.Index = 0
        Me.mnuRpTM_Dates.Text = "Timesheet Date List"
        '
        'mnuRpTM_Daily
        '
        Me.mnuRpTM_Daily.Index = 1
        Me.mnuRpTM_Daily.Text = "Timesheet Daily Detail Report..."
        '
        'mnuRpTM_ByEmployee
        '
        Me.mnuRpTM_ByEmployee.Index = 2
        Me.mnuRpTM_ByEmployee.Text = "Timesheet Detail by Employee Report..."
        '
        'mnuRpTM_Summary
        '
        Me.mnuRpTM_Summary.Index = 3
        Me.mnuRpTM_Summary.Text = "Timesheet Summary Report..."
        '
        'mnuRpTM_Certified
        '
        Me.mnuRpTM_Certified.Index = 4
        Me.mnuRpTM_Certified.Text = "Certified Payroll Report..."
        Me.mnuRpTM_Certified.Visible = False
        '
        'mnuRpDP
        '
        Me.mnuRpDP.Index = 8
        Me.mnuRpDP.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuRpDP_Department, Me.mnuRpDP_JobCode, Me.mnuRpDP_User0, Me.mnuRpDP_User1, Me.mnuRpDP_User2, Me.mnuRpDP_User3, Me.mnuRpDP_User4, Me.mnuRpDP_User5})
        Me.mnuRpDP.Text = "Department / Job Reports"
        '
        'mnuRpDP_Department
        '
        Me.mnuRpDP_Department.Index = 0
        Me.mnuRpDP_Department.Text = "Department"
        '
        'mnuRpDP_JobCode
        '
        Me.mnuRpDP_JobCode.Index = 1
        Me.mnuRpDP_JobCode.Text = "Job Code"
        '
        'mnuRpDP_User0
        '
        Me.mnuRpDP_User0.Index = 2
        Me.mnuRpDP_User0.Text = "User 0"
        '
        'mnuRpDP_User1
        '
        Me.mnuRpDP_User1.Index = 3
        Me.mnuRpDP_User1.Text = "User 1"
        '
        'mnuRpDP_User2
        '
        Me.mnuRpDP_User2.Index = 4
        Me.mnuRpDP_User2.Text = "User 2"
        '
        'mnuRpDP_User3
        '
        Me.mnuRpDP_User3.Index = 5
        Me.mnuRpDP_User3.Text = "User 3"
        '
        'mnuRpDP_User4
        '
        Me.mnuRpDP_User4.Index = 6
        Me.mnuRpDP_User4.Text = "User 4"
        '
        'mnuRpDP_User5
        '
        Me.mnuRpDP_User5.Index = 7
        Me.mnuRpDP_User5.Text = "User 5"
        '
        'mnuRpOT
        '
        Me.mnuRpOT.Index = 9
        Me.mnuRpOT.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuRpOT_CoList, Me.mnuRpOT_CoNotes, Me.mnuRpOT_CoAddress, Me.mnuRpOT_EmSetup, Me.mnuRpOT_EmNotes, Me.mnuRpOT_Abbreviations})
        Me.mnuRpOT.Text = "Other Reports"
        '
        'mnuRpOT_CoList
        '
        Me.mnuRpOT_CoList.Index = 0
        Me.mnuRpOT_CoList.Text = "Company List"
        '
        'mnuRpOT_CoNotes
        '
        Me.mnuRpOT_CoNotes.Index = 1
        Me.mnuRpOT_CoNotes.Text = "Company Notes"
        '
        'mnuRpOT_CoAddress
        '
        Me.mnuRpOT_CoAddress.Index = 2
        Me.mnuRpOT_CoAddress.Text = "Company Address"
        '
        'mnuRpOT_EmSetup
        '
        Me.mnuRpOT_EmSetup.Index = 3
        Me.mnuRpOT_EmSetup.Text = "Employee Setup..."
        '
        'mnuRpOT_EmNotes
        '
        Me.mnuRpOT_EmNotes.Index = 4
        Me.mnuRpOT_EmNotes.Text = "Employee Notes..."
        '
        'mnuRpOT_Abbreviations
        '
        Me.mnuRpOT_Abbreviations.Index = 5
        Me.mnuRpOT_Abbreviations.Text = "Abbreviations List"
        '
        'mnuRpStack
        '
        Me.mnuRpStack.Enabled = False
        Me.mnuRpStack.Index = 10
        Me.mnuRpStack.Text = "Report Stacks"
        '
        'mnuRpConsolidatedSep
        '
        Me.mnuRpConsolidatedSep.Index = 11
        Me.mnuRpConsolidatedSep.Text = "-"
        '
        'mnuRpConsolidated
        '
        Me.mnuRpConsolidated.Index = 12
        Me.mnuRpConsolidated.Text = "Consolidated Reports..."
        '
        'mnuRpStackSets
        '
        Me.mnuRpStackSets.Index = 13
        Me.mnuRpStackSets.Text = "Report Stack Sets..."
        '
        'mnuReports1099
        '
        Me.mnuReports1099.Index = 4
        Me.mnuReports1099.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuRp1099PD, Me.mnuRp1099TX, Me.mnuRp1099SM, Me.mnuRp1099CM, Me.mnuRp1099MN, Me.mnuRp1099DP, Me.mnuRp1099OT, Me.mnuRp1099Stack})
        Me.mnuReports1099.Text = "&Reports"
        Me.mnuReports1099.Visible = False
        '
        'mnuRp1099PD
        '
        Me.mnuRp1099PD.Index = 0
        Me.mnuRp1099PD.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuRp1099PD_PayDates, Me.mnuRp1099PD_Totals, Me.mnuRp1099PD_Deposit, Me.mnuRp1099PD_GeneralLedger, Me.mnuRp1099PD_GLDept, Me.mnuRp1099PD_Summary, Me.mnuRp1099PD_Details, Me.mnuRp1099PD_Records, Me.mnuRp1099PD_CheckRegister})
        Me.mnuRp1099PD.Text = "Pay Date Reports"
        '
        'mnuRp1099PD_PayDates
        '
        Me.mnuRp1099PD_PayDates.Index = 0
        Me.mnuRp1099PD_PayDates.Text = "Form 1099 Pay Date List"
        '
        'mnuRp1099PD_Totals
        '
        Me.mnuRp1099PD_Totals.Index = 1
        Me.mnuRp1099PD_Totals.Text = "Form 1099 Totals Report..."
        '
        'mnuRp1099PD_Deposit
        '
        Me.mnuRp1099PD_Deposit.Index = 2
        Me.mnuRp1099PD_Deposit.Text = "Form 1099 Deposit Requirement Report..."
        '
        'mnuRp1099PD_GeneralLedger
        '
        Me.mnuRp1099PD_GeneralLedger.Index = 3
        Me.mnuRp1099PD_GeneralLedger.Text = "General Ledger Report..."
        '
        'mnuRp1099PD_GLDept
        '
        Me.mnuRp1099PD_GLDept.Index = 4
        Me.mnuRp1099PD_GLDept.Text = "General Ledger by Dept/Job..."
        '
        'mnuRp1099PD_Summary
        '
        Me.mnuRp1099PD_Summary.Index = 5
        Me.mnuRp1099PD_Summary.Text = "Summary"
        '
        'mnuRp1099PD_Details
        '
        Me.mnuRp1099PD_Details.Index = 6
        Me.mnuRp1099PD_Details.Text = "Form 1099 Details Report..."
        '
        'mnuRp1099PD_Records
        '
        Me.mnuRp1099PD_Records.Index = 7
        Me.mnuRp1099PD_Records.Text = "Form 1099 Records Report..."
        '
        'mnuRp1099PD_CheckRegister
        '
        Me.mnuRp1099PD_CheckRegister.Index = 8
        Me.mnuRp1099PD_CheckRegister.Text = "Check Register..."
        '
        'mnuRp1099TX
        '
        Me.mnuRp1099TX.Index = 1
        Me.mnuRp1099TX.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuRp1099TX_Status, Me.mnuRp1099TX_LiabilityByDeposit, Me.mnuRp1099TX_LiabilityByTax, Me.mnuRp1099TX_Form945, Me.mnuRp1099TX_Form1096, Me.mnuRp1099TX_Form1099})
        Me.mnuRp1099TX.Text = "Tax Reports"
        '
        'mnuRp1099TX_Status
        '
        Me.mnuRp1099TX_Status.Index = 0
        Me.mnuRp1099TX_Status.Text = "Tax Status Report"
        '
        'mnuRp1099TX_LiabilityByDeposit
        '
        Me.mnuRp1099TX_LiabilityByDeposit.Index = 1
        Me.mnuRp1099TX_LiabilityByDeposit.Text = "Tax Liability by Deposit Type Report..."
        '
        'mnuRp1099TX_LiabilityByTax
        '
        Me.mnuRp1099TX_LiabilityByTax.Index = 2
        Me.mnuRp1099TX_LiabilityByTax.Text = "Tax Liability by Tax Report.."
        '
        'mnuRp1099TX_Form945
        '
        Me.mnuRp1099TX_Form945.Index = 3
        Me.mnuRp1099TX_Form945.Text = "Form 945"
        '
        'mnuRp1099TX_Form1096
        '
        Me.mnuRp1099TX_Form1096.Index = 4
        Me.mnuRp1099TX_Form1096.Text = "Form 1096..."
        '
        'mnuRp1099TX_Form1099
        '
        Me.mnuRp1099TX_Form1099.Index = 5
        Me.mnuRp1099TX_Form1099.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuRp1099TX_Form1099MISC, Me.mnuRp1099TX_Form1099DIV, Me.mnuRp1099TX_Form1099INT, Me.mnuRp1099TX_Form1099R})
        Me.mnuRp1099TX_Form1099.Text = "Form 1099"
        '
        'mnuRp1099TX_Form1099MISC
        '
        Me.mnuRp1099TX_Form1099MISC.Index = 0
        Me.mnuRp1099TX_Form1099MISC.Text = "Form 1099-MISC..."
        '
        'mnuRp1099TX_Form1099DIV
        '
        Me.mnuRp1099TX_Form1099DIV.Index = 1
        Me.mnuRp1099TX_Form1099DIV.Text = "Form 1099-DIV..."
        '
        'mnuRp1099TX_Form1099INT
        '
        Me.mnuRp1099TX_Form1099INT.Index = 2
        Me.mnuRp1099TX_Form1099INT.Text = "Form 1099-INT..."
        '
        'mnuRp1099TX_Form1099R
        '
        Me.mnuRp1099TX_Form1099R.Index = 3
        Me.mnuRp1099TX_Form1099R.Text = "Form 1099-R..."
        '
        'mnuRp1099SM
        '
        Me.mnuRp1099SM.Index = 2
        Me.mnuRp1099SM.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuRp1099SM_Overview, Me.mnuRp1099SM_User0, Me.mnuRp1099SM_User1, Me.mnuRp1099SM_User2, Me.mnuRp1099SM_User3, Me.mnuRp1099SM_ByRecipient0, Me.mnuRp1099SM_ByRecipient1})
        Me.mnuRp1099SM.Text = "Summary Reports"
        '
        'mnuRp1099SM_Overview
        '
        Me.mnuRp1099SM_Overview.Index = 0
        Me.mnuRp1099SM_Overview.Text = "Overview"
        '
        'mnuRp1099SM_User0
        '
        Me.mnuRp1099SM_User0.Index = 1
        Me.mnuRp1099SM_User0.Text = "User0"
        '
        'mnuRp1099SM_User1
        '
        Me.mnuRp1099SM_User1.Index = 2
        Me.mnuRp1099SM_User1.Text = "User1"
        '
        'mnuRp1099SM_User2
        '
        Me.mnuRp1099SM_User2.Index = 3
        Me.mnuRp1099SM_User2.Text = "User2"
        '
        'mnuRp1099SM_User3
        '
        Me.mnuRp1099SM_User3.Index = 4
        Me.mnuRp1099SM_User3.Text = "User3"
        '
        'mnuRp1099SM_ByRecipient0
        '
        Me.mnuRp1099SM_ByRecipient0.Index = 5
        Me.mnuRp1099SM_ByRecipient0.Text = "ByRecipient0"
        '
        'mnuRp1099SM_ByRecipient1
        '
        Me.mnuRp1099SM_ByRecipient1.Index = 6
        Me.mnuRp1099SM_ByRecipient1.Text = "ByRecipient1"
        '
        'mnuRp1099CM
        '
        Me.mnuRp1099CM.Index = 3
        Me.mnuRp1099CM.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuRp1099CM_Overview, Me.mnuRp1099CM_User0, Me.mnuRp1099CM_User1, Me.mnuRp1099CM_User2, Me.mnuRp1099CM_User3})
        Me.mnuRp1099CM.Text = "Combined Reports"
        '
        'mnuRp1099CM_Overview
        '
        Me.mnuRp1099CM_Overview.Index = 0
        Me.mnuRp1099CM_Overview.Text = "Overview"
        '
        'mnuRp1099CM_User0
        '
        Me.mnuRp1099CM_User0.Index = 1
        Me.mnuRp1099CM_User0.Text = "User 0"
        '
        'mnuRp1099CM_User1
        '
        Me.mnuRp1099CM_User1.Index = 2
        Me.mnuRp1099CM_User1.Text = "User 1"
        '
        'mnuRp1099CM_User2
        '
        Me.mnuRp1099CM_User2.Index = 3
        Me.mnuRp1099CM_User2.Text = "User 2"
        '
        'mnuRp1099CM_User3
        '
        Me.mnuRp1099CM_User3.Index = 4
        Me.mnuRp1099CM_User3.Text = "User 3"
        '
        'mnuRp1099MN
        '
        Me.mnuRp1099MN.Index = 4
        Me.mnuRp1099MN.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuRp1099MN_AddressList, Me.mnuRp1099MN_BirthdayList, Me.mnuRp1099MN_Terminated, Me.mnuRp1099MN_User0, Me.mnuRp1099MN_User1, Me.mnuRp1099MN_User2, Me.mnuRp1099MN_User3})
        Me.mnuRp1099MN.Text = "Management Reports"
        '
        'mnuRp1099MN_AddressList
        '
        Me.mnuRp1099MN_AddressList.Index = 0
        Me.mnuRp1099MN_AddressList.Text = "Address"
        '
        'mnuRp1099MN_BirthdayList
        '
        Me.mnuRp1099MN_BirthdayList.Index = 1
        Me.mnuRp1099MN_BirthdayList.Text = "Birthday"
        '
        'mnuRp1099MN_Terminated
        '
        Me.mnuRp1099MN_Terminated.Index = 2
        Me.mnuRp1099MN_Terminated.Text = "Terminated"
        '
        'mnuRp1099MN_User0
        '
        Me.mnuRp1099MN_User0.Index = 3
        Me.mnuRp1099MN_User0.Text = "User0"
        '
        'mnuRp1099MN_User1
        '
        Me.mnuRp1099MN_User1.Index = 4
        Me.mnuRp1099MN_User1.Text = "User1"
        '
        'mnuRp1099MN_User2
        '
        Me.mnuRp1099MN_User2.Index = 5
        Me.mnuRp1099MN_User2.Text = "User2"
        '
        'mnuRp1099MN_User3
        '
        Me.mnuRp1099MN_User3.Index = 6
        Me.mnuRp1099MN_User3.Text = "User3"
        '
        'mnuRp1099DP
        '
        Me.mnuRp1099DP.Index = 5
        Me.mnuRp1099DP.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuRp1099DP_Department, Me.mnuRp1099DP_JobCode, Me.mnuRp1099DP_User0, Me.mnuRp1099DP_User1, Me.mnuRp1099DP_User2, Me.mnuRp1099DP_User3, Me.mnuRp1099DP_User4, Me.mnuRp1099DP_User5})
        Me.mnuRp1099DP.Text = "Department / Job Reports"
        '
        'mnuRp1099DP_Department
        '
        Me.mnuRp1099DP_Department.Index = 0
        Me.mnuRp1099DP_Department.Text = "Department"
        '
        'mnuRp1099DP_JobCode
        '
        Me.mnuRp1099DP_JobCode.Index = 1
        Me.mnuRp1099DP_JobCode.Text = "Job Code"
        '
        'mnuRp1099DP_User0
        '
        Me.mnuRp1099DP_User0.Index = 2
        Me.mnuRp1099DP_User0.Text = "User 0"
        '
        'mnuRp1099DP_User1
        '
        Me.mnuRp1099DP_User1.Index = 3
        Me.mnuRp1099DP_User1.Text = "User 1"
        '
        'mnuRp1099DP_User2
        '
        Me.mnuRp1099DP_User2.Index = 4
        Me.mnuRp1099DP_User2.Text = "User 2"
        '
        'mnuRp1099DP_User3
        '
        Me.mnuRp1099DP_User3.Index = 5
        Me.mnuRp1099DP_User3.Text = "User 3"
        '
        'mnuRp1099DP_User4
        '
        Me.mnuRp1099DP_User4.Index = 6
        Me.mnuRp1099DP_User4.Text = "User 4"
        '
        'mnuRp1099DP_User5
        '
        Me.mnuRp1099DP_User5.Index = 7
        Me.mnuRp1099DP_User5.Text = "User 5"
        '
        'mnuRp1099OT
        '
        Me.mnuRp1099OT.Index = 6
        Me.mnuRp1099OT.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuRp1099OT_CoList, Me.mnuRp1099OT_CoNotes, Me.mnuRp1099OT_CoAddress, Me.mnuRp1099OT_RcSetup, Me.mnuRp1099OT_RcNotes, Me.mnuRp1099OT_Abbreviations})
        Me.mnuRp1099OT.Text = "Other Reports"
        '
        'mnuRp1099OT_CoList
        '
        Me.mnuRp1099OT_CoList.Index = 0
        Me.mnuRp1099OT_CoList.Text = "Company List"
        '
        'mnuRp1099OT_CoNotes
        '
        Me.mnuRp1099OT_CoNotes.Index = 1
        Me.mnuRp1099OT_CoNotes.Text = "Company Notes"
        '
        'mnuRp1099OT_CoAddress
        '
        Me.mnuRp1099OT_CoAddress.Index = 2
        Me.mnuRp1099OT_CoAddress.Text = "Company Address"
        '
        'mnuRp1099OT_RcSetup
        '
        Me.mnuRp1099OT_RcSetup.Index = 3
        Me.mnuRp1099OT_RcSetup.Text = "Recipient Setup..."
        '
        'mnuRp1099OT_RcNotes
        '
        Me.mnuRp1099OT_RcNotes.Index = 4
        Me.mnuRp1099OT_RcNotes.Text = "Recipient Notes..."
        '
        'mnuRp1099OT_Abbreviations
        '
        Me.mnuRp1099OT_Abbreviations.Index = 5
        Me.mnuRp1099OT_Abbreviations.Text = "Abbreviations"
        '
        'mnuRp1099Stack
        '
        Me.mnuRp1099Stack.Enabled = False
        Me.mnuRp1099Stack.Index = 7
        Me.mnuRp1099Stack.Text = "Report Stacks"
        '
        'mnuTest
        '
        Me.mnuTest.Index = 7
        Me.mnuTest.Text = "Test"
        Me.mnuTest.Visible = False
        '
        'pnlToolBar1099
        '
        Me.pnlToolBar1099.Controls.Add(Me.btnTool1099Company)
        Me.pnlToolBar1099.Controls.Add(Me.btnTool1099Recipients)
        Me.pnlToolBar1099.Controls.Add(Me.btnTool1099Data)
        Me.pnlToolBar1099.Controls.Add(Me.btnTool1099Deposits)
        Me.pnlToolBar1099.Controls.Add(Me.btnTool1099Checks)
        Me.pnlToolBar1099.Controls.Add(Me.btnTool1099Reports)
        Me.pnlToolBar1099.Controls.Add(Me.btnTool1099Export)
        Me.pnlToolBar1099.Controls.Add(Me.btnTool1099Backup)
        Me.pnlToolBar1099.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlToolBar1099.Location = New System.Drawing.Point(0, 28)
        Me.pnlToolBar1099.Name = "pnlToolBar1099"
        Me.pnlToolBar1099.Size = New System.Drawing.Size(792, 28)
        Me.pnlToolBar1099.TabIndex = 1
        '
        'btnTool1099Company
        '
        Me.btnTool1099Company.BackColor = System.Drawing.SystemColors.Control
        Me.btnTool1099Company.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnTool1099Company.Location = New System.Drawing.Point(1, 2)
        Me.btnTool1099Company.Name = "btnTool1099Company"
        Me.btnTool1099Company.Size = New System.Drawing.Size(97, 24)
        Me.btnTool1099Company.TabIndex = 0
        Me.btnTool1099Company.Text = "Company"
        '
        'btnTool1099Recipients
        '
        Me.btnTool1099Recipients.BackColor = System.Drawing.SystemColors.Control
        Me.btnTool1099Recipients.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnTool1099Recipients.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTool1099Recipients.Location = New System.Drawing.Point(100, 2)
        Me.btnTool1099Recipients.Name = "btnTool1099Recipients"
        Me.btnTool1099Recipients.Size = New System.Drawing.Size(97, 24)
        Me.btnTool1099Recipients.TabIndex = 1
        Me.btnTool1099Recipients.Text = "Recipients"
        '
        'btnTool1099Data
        '
        Me.btnTool1099Data.BackColor = System.Drawing.SystemColors.Control
        Me.btnTool1099Data.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnTool1099Data.Location = New System.Drawing.Point(199, 2)
        Me.btnTool1099Data.Name = "btnTool1099Data"
        Me.btnTool1099Data.Size = New System.Drawing.Size(97, 24)
        Me.btnTool1099Data.TabIndex = 2
        Me.btnTool1099Data.Text = "Form 1099 Data"
        '
        'btnTool1099Deposits
        '
        Me.btnTool1099Deposits.BackColor = System.Drawing.SystemColors.Control
        Me.btnTool1099Deposits.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnTool1099Deposits.Location = New System.Drawing.Point(298, 2)
        Me.btnTool1099Deposits.Name = "btnTool1099Deposits"
        Me.btnTool1099Deposits.Size = New System.Drawing.Size(97, 24)
        Me.btnTool1099Deposits.TabIndex = 3
        Me.btnTool1099Deposits.Text = "Deposits"
        '
        'btnTool1099Checks
        '
        Me.btnTool1099Checks.BackColor = System.Drawing.SystemColors.Control
        Me.btnTool1099Checks.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnTool1099Checks.Location = New System.Drawing.Point(397, 2)
        Me.btnTool1099Checks.Name = "btnTool1099Checks"
        Me.btnTool1099Checks.Size = New System.Drawing.Size(97, 24)
        Me.btnTool1099Checks.TabIndex = 4
        Me.btnTool1099Checks.Text = "Checks"
        '
        'btnTool1099Reports
        '
        Me.btnTool1099Reports.BackColor = System.Drawing.SystemColors.Control
        Me.btnTool1099Reports.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnTool1099Reports.Location = New System.Drawing.Point(496, 2)
        Me.btnTool1099Reports.Name = "btnTool1099Reports"
        Me.btnTool1099Reports.Size = New System.Drawing.Size(97, 24)
        Me.btnTool1099Reports.TabIndex = 5
        Me.btnTool1099Reports.Text = "Reports"
        '
        'btnTool1099Export
        '
        Me.btnTool1099Export.BackColor = System.Drawing.SystemColors.Control
        Me.btnTool1099Export.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnTool1099Export.Location = New System.Drawing.Point(595, 2)
        Me.btnTool1099Export.Name = "btnTool1099Export"
        Me.btnTool1099Export.Size = New System.Drawing.Size(97, 24)
        Me.btnTool1099Export.TabIndex = 6
        Me.btnTool1099Export.Text = "Export"
        '
        'btnTool1099Backup
        '
        Me.btnTool1099Backup.BackColor = System.Drawing.SystemColors.Control
        Me.btnTool1099Backup.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnTool1099Backup.Location = New System.Drawing.Point(694, 2)
        Me.btnTool1099Backup.Name = "btnTool1099Backup"
        Me.btnTool1099Backup.Size = New System.Drawing.Size(97, 24)
        Me.btnTool1099Backup.TabIndex = 7
        Me.btnTool1099Backup.Text = "Backup"
        '
        'frmMain
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(792, 545)
        Me.Controls.Add(Me.pnlToolBar1099)
        Me.Controls.Add(Me.pnlStatus)
        Me.Controls.Add(Me.pnlToolbarPayroll)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.Menu = Me.mnuMain
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.pnlStatus.ResumeLayout(False)
        Me.pnlToolbarPayroll.ResumeLayout(False)
        Me.pnlToolBar1099.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
