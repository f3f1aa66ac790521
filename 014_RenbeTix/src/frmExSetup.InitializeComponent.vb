Imports N06_FORM.ExportSetup
Imports RenbeTix.Support.cEnumB
Imports RenbeTix.Support.ToolKit
Imports N06_Cn.RTN60
Imports RenbeTix.Support.MSG
Imports RenbeTix.Support.WIN32
Partial Public Class frmExSetup
    Inherits System.Windows.Forms.Form


#Region "Windows Form Designer generated code"

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnPy = New System.Windows.Forms.Button()
        Me.btnDpoTax = New System.Windows.Forms.Button()
        Me.btnDpoDed = New System.Windows.Forms.Button()
        Me.btnPa = New System.Windows.Forms.Button()
        Me.chkPy = New System.Windows.Forms.CheckBox()
        Me.chkDpoTax = New System.Windows.Forms.CheckBox()
        Me.chkDpoDed = New System.Windows.Forms.CheckBox()
        Me.chkPa = New System.Windows.Forms.CheckBox()
        Me.grpQuicken = New System.Windows.Forms.GroupBox()
        Me.cboQuicken_DateFormat = New System.Windows.Forms.ComboBox()
        Me.lblQuicken_DateFormat = New System.Windows.Forms.Label()
        Me.cboQuicken_NameFormat = New System.Windows.Forms.ComboBox()
        Me.lblQuicken_NameFormat = New System.Windows.Forms.Label()
        Me.cboQuicken_Data = New System.Windows.Forms.ComboBox()
        Me.lblQuicken_Data = New System.Windows.Forms.Label()
        Me.grpMoney = New System.Windows.Forms.GroupBox()
        Me.cboMoney_DateFormat = New System.Windows.Forms.ComboBox()
        Me.lblMoney_DateFormat = New System.Windows.Forms.Label()
        Me.cboMoney_NameFormat = New System.Windows.Forms.ComboBox()
        Me.lblMoney_NameFormat = New System.Windows.Forms.Label()
        Me.cboMoney_Data = New System.Windows.Forms.ComboBox()
        Me.lblMoney_Data = New System.Windows.Forms.Label()
        Me.grpQuickBooks = New System.Windows.Forms.GroupBox()
        Me.cboQuickBooks_NameFormat = New System.Windows.Forms.ComboBox()
        Me.lblQuickBooks_NameFormat = New System.Windows.Forms.Label()
        Me.chkQuickBooks_Reversing = New System.Windows.Forms.CheckBox()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.grpCharter = New System.Windows.Forms.GroupBox()
        Me.cboCharter = New System.Windows.Forms.ComboBox()
        Me.lblCharter = New System.Windows.Forms.Label()
        Me.grpCompUFloor = New System.Windows.Forms.GroupBox()
        Me.txtCompUFloor_StoreNumber = New System.Windows.Forms.TextBox()
        Me.lblCompUFloor_StoreNumber = New System.Windows.Forms.Label()
        Me.txtCompUFloor_CompanyNumber = New System.Windows.Forms.TextBox()
        Me.lblCompUFloor_CompanyNumber = New System.Windows.Forms.Label()
        Me.grpP21_Acclaim = New System.Windows.Forms.GroupBox()
        Me.rdoP21_Acclaim_Positive = New System.Windows.Forms.RadioButton()
        Me.rdoP21_Acclaim_Negative = New System.Windows.Forms.RadioButton()
        Me.txtP21_Acclaim = New System.Windows.Forms.TextBox()
        Me.lblP21_Acclaim = New System.Windows.Forms.Label()
        Me.chkP21_Acclaim = New System.Windows.Forms.CheckBox()
        Me.grpCustom = New System.Windows.Forms.GroupBox()
        Me.chkCustom_Reversing = New System.Windows.Forms.CheckBox()
        Me.chkCustom_Number = New System.Windows.Forms.CheckBox()
        Me.chkCustom_SSAN = New System.Windows.Forms.CheckBox()
        Me.rdoCustom_Append = New System.Windows.Forms.RadioButton()
        Me.rdoCustom_Overwrite = New System.Windows.Forms.RadioButton()
        Me.chkCustom_Name = New System.Windows.Forms.CheckBox()
        Me.cboCustom_Date = New System.Windows.Forms.ComboBox()
        Me.lblCustom_Date = New System.Windows.Forms.Label()
        Me.cboCustom_Name = New System.Windows.Forms.ComboBox()
        Me.lblCustom_Name = New System.Windows.Forms.Label()
        Me.grpGeneralLedger_Dept = New System.Windows.Forms.GroupBox()
        Me.btnRemove = New System.Windows.Forms.Button()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.rptDown = New RenbeTix.Controls.RepeatButton()
        Me.rptUp = New RenbeTix.Controls.RepeatButton()
        Me.lblBreakout = New System.Windows.Forms.Label()
        Me.lblAvailable = New System.Windows.Forms.Label()
        Me.lstAvailable = New System.Windows.Forms.ListBox()
        Me.lstBreakout = New System.Windows.Forms.ListBox()
        Me.grpCMiSolutions = New System.Windows.Forms.GroupBox()
        Me.txtCMi_NoJob = New System.Windows.Forms.TextBox()
        Me.lblCMi_NoJob = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.rdoCMi_Number = New System.Windows.Forms.RadioButton()
        Me.rdoCMi_Name = New System.Windows.Forms.RadioButton()
        Me.cboCMi_Name = New System.Windows.Forms.ComboBox()
        Me.lblCMi_Name = New System.Windows.Forms.Label()
        Me.cboCMi_Allocate = New System.Windows.Forms.ComboBox()
        Me.lblCMi_Allocate = New System.Windows.Forms.Label()
        Me.chkCMi_Reversing = New System.Windows.Forms.CheckBox()
        Me.rdoCMi_Append = New System.Windows.Forms.RadioButton()
        Me.rdoCMi_Overwrite = New System.Windows.Forms.RadioButton()
        Me.grpExpand = New System.Windows.Forms.GroupBox()
        Me.chkExpand_IncludeHeader = New System.Windows.Forms.CheckBox()
        Me.chkExpand_Reversing = New System.Windows.Forms.CheckBox()
        Me.rdoExpand_Append = New System.Windows.Forms.RadioButton()
        Me.rdoExpand_Overwrite = New System.Windows.Forms.RadioButton()
        Me.btnExpand_FileMarker = New System.Windows.Forms.Button()
        Me.chkCustom_Net = New System.Windows.Forms.CheckBox()
        Me.grpQuicken.SuspendLayout()
        Me.grpMoney.SuspendLayout()
        Me.grpQuickBooks.SuspendLayout()
        Me.grpCharter.SuspendLayout()
        Me.grpCompUFloor.SuspendLayout()
        Me.grpP21_Acclaim.SuspendLayout()
        Me.grpCustom.SuspendLayout()
        Me.grpGeneralLedger_Dept.SuspendLayout()
        Me.grpCMiSolutions.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.grpExpand.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnHelp
        '
        Me.btnHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(860, 632)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(92, 24)
        Me.btnHelp.TabIndex = 18
        Me.btnHelp.Text = "Help"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(764, 632)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(92, 24)
        Me.btnCancel.TabIndex = 17
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(572, 632)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(92, 24)
        Me.btnOK.TabIndex = 15
        Me.btnOK.Text = "OK"
        '
        'btnPy
        '
        Me.btnPy.Enabled = False
        Me.btnPy.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnPy.Location = New System.Drawing.Point(292, 24)
        Me.btnPy.Name = "btnPy"
        Me.btnPy.Size = New System.Drawing.Size(120, 24)
        Me.btnPy.TabIndex = 1
        '
        'btnDpoTax
        '
        Me.btnDpoTax.Enabled = False
        Me.btnDpoTax.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDpoTax.Location = New System.Drawing.Point(292, 56)
        Me.btnDpoTax.Name = "btnDpoTax"
        Me.btnDpoTax.Size = New System.Drawing.Size(120, 24)
        Me.btnDpoTax.TabIndex = 3
        '
        'btnDpoDed
        '
        Me.btnDpoDed.Enabled = False
        Me.btnDpoDed.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDpoDed.Location = New System.Drawing.Point(292, 88)
        Me.btnDpoDed.Name = "btnDpoDed"
        Me.btnDpoDed.Size = New System.Drawing.Size(120, 24)
        Me.btnDpoDed.TabIndex = 5
        '
        'btnPa
        '
        Me.btnPa.Enabled = False
        Me.btnPa.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnPa.Location = New System.Drawing.Point(292, 120)
        Me.btnPa.Name = "btnPa"
        Me.btnPa.Size = New System.Drawing.Size(120, 24)
        Me.btnPa.TabIndex = 7
        '
        'chkPy
        '
        Me.chkPy.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkPy.Location = New System.Drawing.Point(28, 28)
        Me.chkPy.Name = "chkPy"
        Me.chkPy.Size = New System.Drawing.Size(252, 16)
        Me.chkPy.TabIndex = 0
        Me.chkPy.Text = "Include payroll data in the export."
        '
        'chkDpoTax
        '
        Me.chkDpoTax.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkDpoTax.Location = New System.Drawing.Point(28, 60)
        Me.chkDpoTax.Name = "chkDpoTax"
        Me.chkDpoTax.Size = New System.Drawing.Size(252, 16)
        Me.chkDpoTax.TabIndex = 2
        Me.chkDpoTax.Text = "Include tax deposit data in the export."
        '
        'chkDpoDed
        '
        Me.chkDpoDed.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkDpoDed.Location = New System.Drawing.Point(28, 92)
        Me.chkDpoDed.Name = "chkDpoDed"
        Me.chkDpoDed.Size = New System.Drawing.Size(252, 16)
        Me.chkDpoDed.TabIndex = 4
        Me.chkDpoDed.Text = "Include deduction payrment data in the export."
        '
        'chkPa
        '
        Me.chkPa.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkPa.Location = New System.Drawing.Point(28, 124)
        Me.chkPa.Name = "chkPa"
        Me.chkPa.Size = New System.Drawing.Size(252, 16)
        Me.chkPa.TabIndex = 6
        Me.chkPa.Text = "Include Form 1099 data in the export."
        '
        'grpQuicken
        '
        Me.grpQuicken.Controls.Add(Me.cboQuicken_DateFormat)
        Me.grpQuicken.Controls.Add(Me.lblQuicken_DateFormat)
        Me.grpQuicken.Controls.Add(Me.cboQuicken_NameFormat)
        Me.grpQuicken.Controls.Add(Me.lblQuicken_NameFormat)
        Me.grpQuicken.Controls.Add(Me.cboQuicken_Data)
        Me.grpQuicken.Controls.Add(Me.lblQuicken_Data)
        Me.grpQuicken.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpQuicken.Location = New System.Drawing.Point(512, 256)
        Me.grpQuicken.Name = "grpQuicken"
        Me.grpQuicken.Size = New System.Drawing.Size(384, 132)
        Me.grpQuicken.TabIndex = 13
        Me.grpQuicken.TabStop = False
        Me.grpQuicken.Text = "Quicken Export Settings"
        Me.grpQuicken.Visible = False
        '
        'cboQuicken_DateFormat
        '
        Me.cboQuicken_DateFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboQuicken_DateFormat.Location = New System.Drawing.Point(100, 80)
        Me.cboQuicken_DateFormat.Name = "cboQuicken_DateFormat"
        Me.cboQuicken_DateFormat.Size = New System.Drawing.Size(140, 21)
        Me.cboQuicken_DateFormat.TabIndex = 5
        '
        'lblQuicken_DateFormat
        '
        Me.lblQuicken_DateFormat.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblQuicken_DateFormat.Location = New System.Drawing.Point(20, 84)
        Me.lblQuicken_DateFormat.Name = "lblQuicken_DateFormat"
        Me.lblQuicken_DateFormat.Size = New System.Drawing.Size(76, 16)
        Me.lblQuicken_DateFormat.TabIndex = 4
        Me.lblQuicken_DateFormat.Text = "Date Format:"
        '
        'cboQuicken_NameFormat
        '
        Me.cboQuicken_NameFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboQuicken_NameFormat.Location = New System.Drawing.Point(100, 52)
        Me.cboQuicken_NameFormat.MaxDropDownItems = 50
        Me.cboQuicken_NameFormat.Name = "cboQuicken_NameFormat"
        Me.cboQuicken_NameFormat.Size = New System.Drawing.Size(240, 21)
        Me.cboQuicken_NameFormat.TabIndex = 3
        '
        'lblQuicken_NameFormat
        '
        Me.lblQuicken_NameFormat.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblQuicken_NameFormat.Location = New System.Drawing.Point(20, 56)
        Me.lblQuicken_NameFormat.Name = "lblQuicken_NameFormat"
        Me.lblQuicken_NameFormat.Size = New System.Drawing.Size(76, 16)
        Me.lblQuicken_NameFormat.TabIndex = 2
        Me.lblQuicken_NameFormat.Text = "Name Format:"
        '
        'cboQuicken_Data
        '
        Me.cboQuicken_Data.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboQuicken_Data.Location = New System.Drawing.Point(100, 24)
        Me.cboQuicken_Data.Name = "cboQuicken_Data"
        Me.cboQuicken_Data.Size = New System.Drawing.Size(240, 21)
        Me.cboQuicken_Data.TabIndex = 1
        '
        'lblQuicken_Data
        '
        Me.lblQuicken_Data.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblQuicken_Data.Location = New System.Drawing.Point(20, 28)
        Me.lblQuicken_Data.Name = "lblQuicken_Data"
        Me.lblQuicken_Data.Size = New System.Drawing.Size(76, 16)
        Me.lblQuicken_Data.TabIndex = 0
        Me.lblQuicken_Data.Text = "Export Data:"
        '
        'grpMoney
        '
        Me.grpMoney.Controls.Add(Me.cboMoney_DateFormat)
        Me.grpMoney.Controls.Add(Me.lblMoney_DateFormat)
        Me.grpMoney.Controls.Add(Me.cboMoney_NameFormat)
        Me.grpMoney.Controls.Add(Me.lblMoney_NameFormat)
        Me.grpMoney.Controls.Add(Me.cboMoney_Data)
        Me.grpMoney.Controls.Add(Me.lblMoney_Data)
        Me.grpMoney.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpMoney.Location = New System.Drawing.Point(512, 16)
        Me.grpMoney.Name = "grpMoney"
        Me.grpMoney.Size = New System.Drawing.Size(384, 132)
        Me.grpMoney.TabIndex = 11
        Me.grpMoney.TabStop = False
        Me.grpMoney.Text = "Microsoft Money Export Settings"
        Me.grpMoney.Visible = False
        '
        'cboMoney_DateFormat
        '
        Me.cboMoney_DateFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMoney_DateFormat.Location = New System.Drawing.Point(100, 80)
        Me.cboMoney_DateFormat.Name = "cboMoney_DateFormat"
        Me.cboMoney_DateFormat.Size = New System.Drawing.Size(140, 21)
        Me.cboMoney_DateFormat.TabIndex = 5
        '
        'lblMoney_DateFormat
        '
        Me.lblMoney_DateFormat.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblMoney_DateFormat.Location = New System.Drawing.Point(20, 84)
        Me.lblMoney_DateFormat.Name = "lblMoney_DateFormat"
        Me.lblMoney_DateFormat.Size = New System.Drawing.Size(76, 16)
        Me.lblMoney_DateFormat.TabIndex = 4
        Me.lblMoney_DateFormat.Text = "Date Format:"
        '
        'cboMoney_NameFormat
        '
        Me.cboMoney_NameFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMoney_NameFormat.Location = New System.Drawing.Point(100, 52)
        Me.cboMoney_NameFormat.MaxDropDownItems = 50
        Me.cboMoney_NameFormat.Name = "cboMoney_NameFormat"
        Me.cboMoney_NameFormat.Size = New System.Drawing.Size(240, 21)
        Me.cboMoney_NameFormat.TabIndex = 3
        '
        'lblMoney_NameFormat
        '
        Me.lblMoney_NameFormat.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblMoney_NameFormat.Location = New System.Drawing.Point(20, 56)
        Me.lblMoney_NameFormat.Name = "lblMoney_NameFormat"
        Me.lblMoney_NameFormat.Size = New System.Drawing.Size(76, 16)
        Me.lblMoney_NameFormat.TabIndex = 2
        Me.lblMoney_NameFormat.Text = "Name Format:"
        '
        'cboMoney_Data
        '
        Me.cboMoney_Data.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMoney_Data.Location = New System.Drawing.Point(100, 24)
        Me.cboMoney_Data.Name = "cboMoney_Data"
        Me.cboMoney_Data.Size = New System.Drawing.Size(240, 21)
        Me.cboMoney_Data.TabIndex = 1
        '
        'lblMoney_Data
        '
        Me.lblMoney_Data.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblMoney_Data.Location = New System.Drawing.Point(20, 28)
        Me.lblMoney_Data.Name = "lblMoney_Data"
        Me.lblMoney_Data.Size = New System.Drawing.Size(76, 16)
        Me.lblMoney_Data.TabIndex = 0
        Me.lblMoney_Data.Text = "Export Data:"
        '
        'grpQuickBooks
        '
        Me.grpQuickBooks.Controls.Add(Me.cboQuickBooks_NameFormat)
        Me.grpQuickBooks.Controls.Add(Me.lblQuickBooks_NameFormat)
        Me.grpQuickBooks.Controls.Add(Me.chkQuickBooks_Reversing)
        Me.grpQuickBooks.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpQuickBooks.Location = New System.Drawing.Point(24, 160)
        Me.grpQuickBooks.Name = "grpQuickBooks"
        Me.grpQuickBooks.Size = New System.Drawing.Size(384, 88)
        Me.grpQuickBooks.TabIndex = 8
        Me.grpQuickBooks.TabStop = False
        Me.grpQuickBooks.Text = "QuickBooks Export Settings"
        Me.grpQuickBooks.Visible = False
        '
        'cboQuickBooks_NameFormat
        '
        Me.cboQuickBooks_NameFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboQuickBooks_NameFormat.Location = New System.Drawing.Point(100, 48)
        Me.cboQuickBooks_NameFormat.MaxDropDownItems = 50
        Me.cboQuickBooks_NameFormat.Name = "cboQuickBooks_NameFormat"
        Me.cboQuickBooks_NameFormat.Size = New System.Drawing.Size(240, 21)
        Me.cboQuickBooks_NameFormat.TabIndex = 2
        '
        'lblQuickBooks_NameFormat
        '
        Me.lblQuickBooks_NameFormat.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblQuickBooks_NameFormat.Location = New System.Drawing.Point(20, 52)
        Me.lblQuickBooks_NameFormat.Name = "lblQuickBooks_NameFormat"
        Me.lblQuickBooks_NameFormat.Size = New System.Drawing.Size(76, 16)
        Me.lblQuickBooks_NameFormat.TabIndex = 1
        Me.lblQuickBooks_NameFormat.Text = "Name Format:"
        '
        'chkQuickBooks_Reversing
        '
        Me.chkQuickBooks_Reversing.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkQuickBooks_Reversing.Location = New System.Drawing.Point(20, 28)
        Me.chkQuickBooks_Reversing.Name = "chkQuickBooks_Reversing"
        Me.chkQuickBooks_Reversing.Size = New System.Drawing.Size(312, 16)
        Me.chkQuickBooks_Reversing.TabIndex = 0
        Me.chkQuickBooks_Reversing.Text = "Export reversing entries for modified/deleted/voided data."
        '
        'btnPrint
        '
        Me.btnPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPrint.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnPrint.Location = New System.Drawing.Point(668, 632)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(92, 24)
        Me.btnPrint.TabIndex = 16
        Me.btnPrint.Text = "Print"
        '
        'grpCharter
        '
        Me.grpCharter.Controls.Add(Me.cboCharter)
        Me.grpCharter.Controls.Add(Me.lblCharter)
        Me.grpCharter.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpCharter.Location = New System.Drawing.Point(512, 160)
        Me.grpCharter.Name = "grpCharter"
        Me.grpCharter.Size = New System.Drawing.Size(384, 88)
        Me.grpCharter.TabIndex = 12
        Me.grpCharter.TabStop = False
        Me.grpCharter.Text = "Charter Software Export Settings"
        Me.grpCharter.Visible = False
        '
        'cboCharter
        '
        Me.cboCharter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCharter.Location = New System.Drawing.Point(104, 28)
        Me.cboCharter.Name = "cboCharter"
        Me.cboCharter.Size = New System.Drawing.Size(260, 21)
        Me.cboCharter.TabIndex = 1
        '
        'lblCharter
        '
        Me.lblCharter.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCharter.Location = New System.Drawing.Point(16, 32)
        Me.lblCharter.Name = "lblCharter"
        Me.lblCharter.Size = New System.Drawing.Size(84, 16)
        Me.lblCharter.TabIndex = 0
        Me.lblCharter.Text = "Debit Accounts:"
        '
        'grpCompUFloor
        '
        Me.grpCompUFloor.Controls.Add(Me.txtCompUFloor_StoreNumber)
        Me.grpCompUFloor.Controls.Add(Me.lblCompUFloor_StoreNumber)
        Me.grpCompUFloor.Controls.Add(Me.txtCompUFloor_CompanyNumber)
        Me.grpCompUFloor.Controls.Add(Me.lblCompUFloor_CompanyNumber)
        Me.grpCompUFloor.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpCompUFloor.Location = New System.Drawing.Point(24, 268)
        Me.grpCompUFloor.Name = "grpCompUFloor"
        Me.grpCompUFloor.Size = New System.Drawing.Size(384, 88)
        Me.grpCompUFloor.TabIndex = 9
        Me.grpCompUFloor.TabStop = False
        Me.grpCompUFloor.Text = "Comp-U-Floor Export Settings"
        Me.grpCompUFloor.Visible = False
        '
        'txtCompUFloor_StoreNumber
        '
        Me.txtCompUFloor_StoreNumber.Location = New System.Drawing.Point(140, 52)
        Me.txtCompUFloor_StoreNumber.Name = "txtCompUFloor_StoreNumber"
        Me.txtCompUFloor_StoreNumber.Size = New System.Drawing.Size(44, 20)
        Me.txtCompUFloor_StoreNumber.TabIndex = 3
        Me.txtCompUFloor_StoreNumber.Text = ""
        '
        'lblCompUFloor_StoreNumber
        '
        Me.lblCompUFloor_StoreNumber.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCompUFloor_StoreNumber.Location = New System.Drawing.Point(24, 56)
        Me.lblCompUFloor_StoreNumber.Name = "lblCompUFloor_StoreNumber"
        Me.lblCompUFloor_StoreNumber.Size = New System.Drawing.Size(112, 16)
        Me.lblCompUFloor_StoreNumber.TabIndex = 2
        Me.lblCompUFloor_StoreNumber.Text = "'No Job' Store Number:"
        '
        'txtCompUFloor_CompanyNumber
        '
        Me.txtCompUFloor_CompanyNumber.Location = New System.Drawing.Point(140, 24)
        Me.txtCompUFloor_CompanyNumber.Name = "txtCompUFloor_CompanyNumber"
        Me.txtCompUFloor_CompanyNumber.Size = New System.Drawing.Size(44, 20)
        Me.txtCompUFloor_CompanyNumber.TabIndex = 1
        Me.txtCompUFloor_CompanyNumber.Text = ""
        '
        'lblCompUFloor_CompanyNumber
        '
        Me.lblCompUFloor_CompanyNumber.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCompUFloor_CompanyNumber.Location = New System.Drawing.Point(24, 28)
        Me.lblCompUFloor_CompanyNumber.Name = "lblCompUFloor_CompanyNumber"
        Me.lblCompUFloor_CompanyNumber.Size = New System.Drawing.Size(112, 16)
        Me.lblCompUFloor_CompanyNumber.TabIndex = 0
        Me.lblCompUFloor_CompanyNumber.Text = "Company Number:"
        '
        'grpP21_Acclaim
        '
        Me.grpP21_Acclaim.Controls.Add(Me.rdoP21_Acclaim_Positive)
        Me.grpP21_Acclaim.Controls.Add(Me.rdoP21_Acclaim_Negative)
        Me.grpP21_Acclaim.Controls.Add(Me.txtP21_Acclaim)
        Me.grpP21_Acclaim.Controls.Add(Me.lblP21_Acclaim)
        Me.grpP21_Acclaim.Controls.Add(Me.chkP21_Acclaim)
        Me.grpP21_Acclaim.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpP21_Acclaim.Location = New System.Drawing.Point(20, 384)
        Me.grpP21_Acclaim.Name = "grpP21_Acclaim"
        Me.grpP21_Acclaim.Size = New System.Drawing.Size(384, 132)
        Me.grpP21_Acclaim.TabIndex = 10
        Me.grpP21_Acclaim.TabStop = False
        Me.grpP21_Acclaim.Text = "Prophet 21 Acclaim Export Settings"
        Me.grpP21_Acclaim.Visible = False
        '
        'rdoP21_Acclaim_Positive
        '
        Me.rdoP21_Acclaim_Positive.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoP21_Acclaim_Positive.Location = New System.Drawing.Point(16, 104)
        Me.rdoP21_Acclaim_Positive.Name = "rdoP21_Acclaim_Positive"
        Me.rdoP21_Acclaim_Positive.Size = New System.Drawing.Size(352, 16)
        Me.rdoP21_Acclaim_Positive.TabIndex = 4
        Me.rdoP21_Acclaim_Positive.Text = "Export credits as negative amounts, debits as positive."
        '
        'rdoP21_Acclaim_Negative
        '
        Me.rdoP21_Acclaim_Negative.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoP21_Acclaim_Negative.Location = New System.Drawing.Point(16, 84)
        Me.rdoP21_Acclaim_Negative.Name = "rdoP21_Acclaim_Negative"
        Me.rdoP21_Acclaim_Negative.Size = New System.Drawing.Size(352, 16)
        Me.rdoP21_Acclaim_Negative.TabIndex = 3
        Me.rdoP21_Acclaim_Negative.Text = "Export debits as negative amounts, credits as positive."
        '
        'txtP21_Acclaim
        '
        Me.txtP21_Acclaim.Location = New System.Drawing.Point(148, 24)
        Me.txtP21_Acclaim.Name = "txtP21_Acclaim"
        Me.txtP21_Acclaim.Size = New System.Drawing.Size(56, 20)
        Me.txtP21_Acclaim.TabIndex = 1
        Me.txtP21_Acclaim.Text = ""
        '
        'lblP21_Acclaim
        '
        Me.lblP21_Acclaim.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblP21_Acclaim.Location = New System.Drawing.Point(16, 28)
        Me.lblP21_Acclaim.Name = "lblP21_Acclaim"
        Me.lblP21_Acclaim.Size = New System.Drawing.Size(128, 16)
        Me.lblP21_Acclaim.TabIndex = 0
        Me.lblP21_Acclaim.Text = "'No Job' Branch Number:"
        '
        'chkP21_Acclaim
        '
        Me.chkP21_Acclaim.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkP21_Acclaim.Location = New System.Drawing.Point(16, 56)
        Me.chkP21_Acclaim.Name = "chkP21_Acclaim"
        Me.chkP21_Acclaim.Size = New System.Drawing.Size(352, 16)
        Me.chkP21_Acclaim.TabIndex = 2
        Me.chkP21_Acclaim.Text = "Include branch number as part of general ledger account number."
        '
        'grpCustom
        '
        Me.grpCustom.Controls.Add(Me.chkCustom_Net)
        Me.grpCustom.Controls.Add(Me.chkCustom_Reversing)
        Me.grpCustom.Controls.Add(Me.chkCustom_Number)
        Me.grpCustom.Controls.Add(Me.chkCustom_SSAN)
        Me.grpCustom.Controls.Add(Me.rdoCustom_Append)
        Me.grpCustom.Controls.Add(Me.rdoCustom_Overwrite)
        Me.grpCustom.Controls.Add(Me.chkCustom_Name)
        Me.grpCustom.Controls.Add(Me.cboCustom_Date)
        Me.grpCustom.Controls.Add(Me.lblCustom_Date)
        Me.grpCustom.Controls.Add(Me.cboCustom_Name)
        Me.grpCustom.Controls.Add(Me.lblCustom_Name)
        Me.grpCustom.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpCustom.Location = New System.Drawing.Point(500, 404)
        Me.grpCustom.Name = "grpCustom"
        Me.grpCustom.Size = New System.Drawing.Size(384, 216)
        Me.grpCustom.TabIndex = 14
        Me.grpCustom.TabStop = False
        Me.grpCustom.Text = "Custom Export Settings"
        Me.grpCustom.Visible = False
        '
        'chkCustom_Reversing
        '
        Me.chkCustom_Reversing.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkCustom_Reversing.Location = New System.Drawing.Point(20, 84)
        Me.chkCustom_Reversing.Name = "chkCustom_Reversing"
        Me.chkCustom_Reversing.Size = New System.Drawing.Size(340, 16)
        Me.chkCustom_Reversing.TabIndex = 4
        Me.chkCustom_Reversing.Text = "Export reversing entries for modified/deleted/voided data."
        '
        'chkCustom_Number
        '
        Me.chkCustom_Number.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkCustom_Number.Location = New System.Drawing.Point(20, 168)
        Me.chkCustom_Number.Name = "chkCustom_Number"
        Me.chkCustom_Number.Size = New System.Drawing.Size(340, 16)
        Me.chkCustom_Number.TabIndex = 9
        Me.chkCustom_Number.Text = "Include employee numbers."
        '
        'chkCustom_SSAN
        '
        Me.chkCustom_SSAN.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkCustom_SSAN.Location = New System.Drawing.Point(20, 148)
        Me.chkCustom_SSAN.Name = "chkCustom_SSAN"
        Me.chkCustom_SSAN.Size = New System.Drawing.Size(340, 16)
        Me.chkCustom_SSAN.TabIndex = 8
        Me.chkCustom_SSAN.Text = "Include social security numbers."
        '
        'rdoCustom_Append
        '
        Me.rdoCustom_Append.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoCustom_Append.Location = New System.Drawing.Point(176, 28)
        Me.rdoCustom_Append.Name = "rdoCustom_Append"
        Me.rdoCustom_Append.Size = New System.Drawing.Size(192, 16)
        Me.rdoCustom_Append.TabIndex = 1
        Me.rdoCustom_Append.Text = "Append data to any existing file."
        '
        'rdoCustom_Overwrite
        '
        Me.rdoCustom_Overwrite.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoCustom_Overwrite.Location = New System.Drawing.Point(20, 28)
        Me.rdoCustom_Overwrite.Name = "rdoCustom_Overwrite"
        Me.rdoCustom_Overwrite.Size = New System.Drawing.Size(144, 16)
        Me.rdoCustom_Overwrite.TabIndex = 0
        Me.rdoCustom_Overwrite.Text = "Overwrite any existing file."
        '
        'chkCustom_Name
        '
        Me.chkCustom_Name.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkCustom_Name.Location = New System.Drawing.Point(20, 104)
        Me.chkCustom_Name.Name = "chkCustom_Name"
        Me.chkCustom_Name.Size = New System.Drawing.Size(340, 16)
        Me.chkCustom_Name.TabIndex = 5
        Me.chkCustom_Name.Text = "Include employee's name."
        '
        'cboCustom_Date
        '
        Me.cboCustom_Date.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCustom_Date.Location = New System.Drawing.Point(116, 52)
        Me.cboCustom_Date.Name = "cboCustom_Date"
        Me.cboCustom_Date.Size = New System.Drawing.Size(140, 21)
        Me.cboCustom_Date.TabIndex = 3
        '
        'lblCustom_Date
        '
        Me.lblCustom_Date.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCustom_Date.Location = New System.Drawing.Point(20, 56)
        Me.lblCustom_Date.Name = "lblCustom_Date"
        Me.lblCustom_Date.Size = New System.Drawing.Size(92, 16)
        Me.lblCustom_Date.TabIndex = 2
        Me.lblCustom_Date.Text = "Date Format:"
        '
        'cboCustom_Name
        '
        Me.cboCustom_Name.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCustom_Name.Enabled = False
        Me.cboCustom_Name.Location = New System.Drawing.Point(116, 120)
        Me.cboCustom_Name.MaxDropDownItems = 50
        Me.cboCustom_Name.Name = "cboCustom_Name"
        Me.cboCustom_Name.Size = New System.Drawing.Size(240, 21)
        Me.cboCustom_Name.TabIndex = 7
        '
        'lblCustom_Name
        '
        Me.lblCustom_Name.Enabled = False
        Me.lblCustom_Name.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCustom_Name.Location = New System.Drawing.Point(36, 124)
        Me.lblCustom_Name.Name = "lblCustom_Name"
        Me.lblCustom_Name.Size = New System.Drawing.Size(76, 16)
        Me.lblCustom_Name.TabIndex = 6
        Me.lblCustom_Name.Text = "Name Format:"
        '
        'grpGeneralLedger_Dept
        '
        Me.grpGeneralLedger_Dept.Controls.Add(Me.btnRemove)
        Me.grpGeneralLedger_Dept.Controls.Add(Me.btnAdd)
        Me.grpGeneralLedger_Dept.Controls.Add(Me.rptDown)
        Me.grpGeneralLedger_Dept.Controls.Add(Me.rptUp)
        Me.grpGeneralLedger_Dept.Controls.Add(Me.lblBreakout)
        Me.grpGeneralLedger_Dept.Controls.Add(Me.lblAvailable)
        Me.grpGeneralLedger_Dept.Controls.Add(Me.lstAvailable)
        Me.grpGeneralLedger_Dept.Controls.Add(Me.lstBreakout)
        Me.grpGeneralLedger_Dept.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpGeneralLedger_Dept.Location = New System.Drawing.Point(20, 528)
        Me.grpGeneralLedger_Dept.Name = "grpGeneralLedger_Dept"
        Me.grpGeneralLedger_Dept.Size = New System.Drawing.Size(384, 132)
        Me.grpGeneralLedger_Dept.TabIndex = 19
        Me.grpGeneralLedger_Dept.TabStop = False
        Me.grpGeneralLedger_Dept.Text = "General Ledger by Dept/Job Breakout"
        Me.grpGeneralLedger_Dept.Visible = False
        '
        'btnRemove
        '
        Me.btnRemove.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnRemove.Location = New System.Drawing.Point(150, 75)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(60, 24)
        Me.btnRemove.TabIndex = 11
        Me.btnRemove.Text = "Remove"
        '
        'btnAdd
        '
        Me.btnAdd.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnAdd.Location = New System.Drawing.Point(150, 43)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(60, 24)
        Me.btnAdd.TabIndex = 10
        Me.btnAdd.Text = "Add >"
        '
        'rptDown
        '
        Me.rptDown.Location = New System.Drawing.Point(352, 79)
        Me.rptDown.Name = "rptDown"
        Me.rptDown.Orientation = RenbeTix.Support.cEnumB.Orientation.Down
        Me.rptDown.Size = New System.Drawing.Size(20, 20)
        Me.rptDown.TabIndex = 15
        Me.rptDown.TabStop = False
        '
        'rptUp
        '
        Me.rptUp.Location = New System.Drawing.Point(352, 47)
        Me.rptUp.Name = "rptUp"
        Me.rptUp.Orientation = RenbeTix.Support.cEnumB.Orientation.Up
        Me.rptUp.Size = New System.Drawing.Size(20, 20)
        Me.rptUp.TabIndex = 14
        Me.rptUp.TabStop = False
        '
        'lblBreakout
        '
        Me.lblBreakout.Location = New System.Drawing.Point(224, 24)
        Me.lblBreakout.Name = "lblBreakout"
        Me.lblBreakout.Size = New System.Drawing.Size(120, 16)
        Me.lblBreakout.TabIndex = 12
        Me.lblBreakout.Text = "Current Breakout List:"
        '
        'lblAvailable
        '
        Me.lblAvailable.Location = New System.Drawing.Point(20, 24)
        Me.lblAvailable.Name = "lblAvailable"
        Me.lblAvailable.Size = New System.Drawing.Size(116, 16)
        Me.lblAvailable.TabIndex = 8
        Me.lblAvailable.Text = "Available Items:"
        '
        'lstAvailable
        '
        Me.lstAvailable.Location = New System.Drawing.Point(20, 40)
        Me.lstAvailable.Name = "lstAvailable"
        Me.lstAvailable.Size = New System.Drawing.Size(114, 69)
        Me.lstAvailable.TabIndex = 9
        '
        'lstBreakout
        '
        Me.lstBreakout.Location = New System.Drawing.Point(224, 40)
        Me.lstBreakout.Name = "lstBreakout"
        Me.lstBreakout.Size = New System.Drawing.Size(120, 69)
        Me.lstBreakout.TabIndex = 13
        '
        'grpCMiSolutions
        '
        Me.grpCMiSolutions.Controls.Add(Me.txtCMi_NoJob)
        Me.grpCMiSolutions.Controls.Add(Me.lblCMi_NoJob)
        Me.grpCMiSolutions.Controls.Add(Me.Panel1)
        Me.grpCMiSolutions.Controls.Add(Me.cboCMi_Allocate)
        Me.grpCMiSolutions.Controls.Add(Me.lblCMi_Allocate)
        Me.grpCMiSolutions.Controls.Add(Me.chkCMi_Reversing)
        Me.grpCMiSolutions.Controls.Add(Me.rdoCMi_Append)
        Me.grpCMiSolutions.Controls.Add(Me.rdoCMi_Overwrite)
        Me.grpCMiSolutions.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpCMiSolutions.Location = New System.Drawing.Point(892, 368)
        Me.grpCMiSolutions.Name = "grpCMiSolutions"
        Me.grpCMiSolutions.Size = New System.Drawing.Size(384, 208)
        Me.grpCMiSolutions.TabIndex = 20
        Me.grpCMiSolutions.TabStop = False
        Me.grpCMiSolutions.Text = "C-Store Books GL Export Settings"
        Me.grpCMiSolutions.Visible = False
        '
        'txtCMi_NoJob
        '
        Me.txtCMi_NoJob.Location = New System.Drawing.Point(120, 52)
        Me.txtCMi_NoJob.Name = "txtCMi_NoJob"
        Me.txtCMi_NoJob.Size = New System.Drawing.Size(56, 20)
        Me.txtCMi_NoJob.TabIndex = 12
        Me.txtCMi_NoJob.Text = ""
        '
        'lblCMi_NoJob
        '
        Me.lblCMi_NoJob.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCMi_NoJob.Location = New System.Drawing.Point(20, 56)
        Me.lblCMi_NoJob.Name = "lblCMi_NoJob"
        Me.lblCMi_NoJob.Size = New System.Drawing.Size(92, 16)
        Me.lblCMi_NoJob.TabIndex = 11
        Me.lblCMi_NoJob.Text = "Assign 'No Job' To:"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.rdoCMi_Number)
        Me.Panel1.Controls.Add(Me.rdoCMi_Name)
        Me.Panel1.Controls.Add(Me.cboCMi_Name)
        Me.Panel1.Controls.Add(Me.lblCMi_Name)
        Me.Panel1.Location = New System.Drawing.Point(16, 120)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(348, 76)
        Me.Panel1.TabIndex = 10
        '
        'rdoCMi_Number
        '
        Me.rdoCMi_Number.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoCMi_Number.Location = New System.Drawing.Point(4, 56)
        Me.rdoCMi_Number.Name = "rdoCMi_Number"
        Me.rdoCMi_Number.Size = New System.Drawing.Size(216, 16)
        Me.rdoCMi_Number.TabIndex = 7
        Me.rdoCMi_Number.Text = "Include employee numbers."
        '
        'rdoCMi_Name
        '
        Me.rdoCMi_Name.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoCMi_Name.Location = New System.Drawing.Point(4, 8)
        Me.rdoCMi_Name.Name = "rdoCMi_Name"
        Me.rdoCMi_Name.Size = New System.Drawing.Size(200, 16)
        Me.rdoCMi_Name.TabIndex = 5
        Me.rdoCMi_Name.Text = "Include employee's name."
        '
        'cboCMi_Name
        '
        Me.cboCMi_Name.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCMi_Name.Enabled = False
        Me.cboCMi_Name.Location = New System.Drawing.Point(100, 28)
        Me.cboCMi_Name.MaxDropDownItems = 50
        Me.cboCMi_Name.Name = "cboCMi_Name"
        Me.cboCMi_Name.Size = New System.Drawing.Size(240, 21)
        Me.cboCMi_Name.TabIndex = 6
        '
        'lblCMi_Name
        '
        Me.lblCMi_Name.Enabled = False
        Me.lblCMi_Name.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCMi_Name.Location = New System.Drawing.Point(20, 32)
        Me.lblCMi_Name.Name = "lblCMi_Name"
        Me.lblCMi_Name.Size = New System.Drawing.Size(76, 16)
        Me.lblCMi_Name.TabIndex = 9
        Me.lblCMi_Name.Text = "Name Format:"
        '
        'cboCMi_Allocate
        '
        Me.cboCMi_Allocate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCMi_Allocate.Location = New System.Drawing.Point(120, 26)
        Me.cboCMi_Allocate.MaxDropDownItems = 50
        Me.cboCMi_Allocate.Name = "cboCMi_Allocate"
        Me.cboCMi_Allocate.Size = New System.Drawing.Size(240, 21)
        Me.cboCMi_Allocate.TabIndex = 0
        '
        'lblCMi_Allocate
        '
        Me.lblCMi_Allocate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCMi_Allocate.Location = New System.Drawing.Point(20, 28)
        Me.lblCMi_Allocate.Name = "lblCMi_Allocate"
        Me.lblCMi_Allocate.Size = New System.Drawing.Size(84, 16)
        Me.lblCMi_Allocate.TabIndex = 8
        Me.lblCMi_Allocate.Text = "Export Items By:"
        '
        'chkCMi_Reversing
        '
        Me.chkCMi_Reversing.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkCMi_Reversing.Location = New System.Drawing.Point(20, 104)
        Me.chkCMi_Reversing.Name = "chkCMi_Reversing"
        Me.chkCMi_Reversing.Size = New System.Drawing.Size(340, 16)
        Me.chkCMi_Reversing.TabIndex = 4
        Me.chkCMi_Reversing.Text = "Export reversing entries for modified/deleted/voided data."
        '
        'rdoCMi_Append
        '
        Me.rdoCMi_Append.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoCMi_Append.Location = New System.Drawing.Point(176, 80)
        Me.rdoCMi_Append.Name = "rdoCMi_Append"
        Me.rdoCMi_Append.Size = New System.Drawing.Size(192, 16)
        Me.rdoCMi_Append.TabIndex = 2
        Me.rdoCMi_Append.Text = "Append data to any existing file."
        '
        'rdoCMi_Overwrite
        '
        Me.rdoCMi_Overwrite.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoCMi_Overwrite.Location = New System.Drawing.Point(20, 80)
        Me.rdoCMi_Overwrite.Name = "rdoCMi_Overwrite"
        Me.rdoCMi_Overwrite.Size = New System.Drawing.Size(144, 16)
        Me.rdoCMi_Overwrite.TabIndex = 1
        Me.rdoCMi_Overwrite.Text = "Overwrite any existing file."
        '
        'grpExpand
        '
        Me.grpExpand.Controls.Add(Me.chkExpand_IncludeHeader)
        Me.grpExpand.Controls.Add(Me.chkExpand_Reversing)
        Me.grpExpand.Controls.Add(Me.rdoExpand_Append)
        Me.grpExpand.Controls.Add(Me.rdoExpand_Overwrite)
        Me.grpExpand.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpExpand.Location = New System.Drawing.Point(916, 116)
        Me.grpExpand.Name = "grpExpand"
        Me.grpExpand.Size = New System.Drawing.Size(384, 124)
        Me.grpExpand.TabIndex = 21
        Me.grpExpand.TabStop = False
        Me.grpExpand.Text = "Universal Export Settings"
        Me.grpExpand.Visible = False
        '
        'chkExpand_IncludeHeader
        '
        Me.chkExpand_IncludeHeader.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkExpand_IncludeHeader.Location = New System.Drawing.Point(20, 94)
        Me.chkExpand_IncludeHeader.Name = "chkExpand_IncludeHeader"
        Me.chkExpand_IncludeHeader.Size = New System.Drawing.Size(340, 16)
        Me.chkExpand_IncludeHeader.TabIndex = 5
        Me.chkExpand_IncludeHeader.Text = "Include a heading line for each export type."
        '
        'chkExpand_Reversing
        '
        Me.chkExpand_Reversing.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkExpand_Reversing.Location = New System.Drawing.Point(20, 72)
        Me.chkExpand_Reversing.Name = "chkExpand_Reversing"
        Me.chkExpand_Reversing.Size = New System.Drawing.Size(340, 16)
        Me.chkExpand_Reversing.TabIndex = 4
        Me.chkExpand_Reversing.Text = "Export reversing entries for modified/deleted/voided data."
        '
        'rdoExpand_Append
        '
        Me.rdoExpand_Append.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoExpand_Append.Location = New System.Drawing.Point(20, 50)
        Me.rdoExpand_Append.Name = "rdoExpand_Append"
        Me.rdoExpand_Append.Size = New System.Drawing.Size(192, 16)
        Me.rdoExpand_Append.TabIndex = 2
        Me.rdoExpand_Append.Text = "Append data to any existing file."
        '
        'rdoExpand_Overwrite
        '
        Me.rdoExpand_Overwrite.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoExpand_Overwrite.Location = New System.Drawing.Point(20, 28)
        Me.rdoExpand_Overwrite.Name = "rdoExpand_Overwrite"
        Me.rdoExpand_Overwrite.Size = New System.Drawing.Size(144, 16)
        Me.rdoExpand_Overwrite.TabIndex = 1
        Me.rdoExpand_Overwrite.Text = "Overwrite any existing file."
        '
        'btnExpand_FileMarker
        '
        Me.btnExpand_FileMarker.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnExpand_FileMarker.Location = New System.Drawing.Point(924, 244)
        Me.btnExpand_FileMarker.Name = "btnExpand_FileMarker"
        Me.btnExpand_FileMarker.Size = New System.Drawing.Size(120, 24)
        Me.btnExpand_FileMarker.TabIndex = 22
        Me.btnExpand_FileMarker.Text = "File Marker"
        Me.btnExpand_FileMarker.Visible = False
        '
        'chkCustom_Net
        '
        Me.chkCustom_Net.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkCustom_Net.Location = New System.Drawing.Point(20, 188)
        Me.chkCustom_Net.Name = "chkCustom_Net"
        Me.chkCustom_Net.Size = New System.Drawing.Size(340, 16)
        Me.chkCustom_Net.TabIndex = 10
        Me.chkCustom_Net.Text = "Include net pay even when it is zero."
        '
        'frmExSetup
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(970, 676)
        Me.Controls.Add(Me.grpExpand)
        Me.Controls.Add(Me.grpCMiSolutions)
        Me.Controls.Add(Me.grpGeneralLedger_Dept)
        Me.Controls.Add(Me.grpCustom)
        Me.Controls.Add(Me.grpP21_Acclaim)
        Me.Controls.Add(Me.grpCompUFloor)
        Me.Controls.Add(Me.grpCharter)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.grpQuickBooks)
        Me.Controls.Add(Me.grpMoney)
        Me.Controls.Add(Me.grpQuicken)
        Me.Controls.Add(Me.chkPa)
        Me.Controls.Add(Me.chkDpoDed)
        Me.Controls.Add(Me.chkDpoTax)
        Me.Controls.Add(Me.chkPy)
        Me.Controls.Add(Me.btnPa)
        Me.Controls.Add(Me.btnDpoDed)
        Me.Controls.Add(Me.btnDpoTax)
        Me.Controls.Add(Me.btnPy)
        Me.Controls.Add(Me.btnExpand_FileMarker)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmExSetup"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.grpQuicken.ResumeLayout(False)
        Me.grpMoney.ResumeLayout(False)
        Me.grpQuickBooks.ResumeLayout(False)
        Me.grpCharter.ResumeLayout(False)
        Me.grpCompUFloor.ResumeLayout(False)
        Me.grpP21_Acclaim.ResumeLayout(False)
        Me.grpCustom.ResumeLayout(False)
        Me.grpGeneralLedger_Dept.ResumeLayout(False)
        Me.grpCMiSolutions.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.grpExpand.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region


End Class
