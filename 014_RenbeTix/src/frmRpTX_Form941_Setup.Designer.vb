Partial Class frmRpTX_Form941_Setup
	Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

	Friend WithEvents btnOK As System.Windows.Forms.Button
	Friend WithEvents btnCancel As System.Windows.Forms.Button
	Friend WithEvents btnHelp As System.Windows.Forms.Button
	Friend WithEvents grpSchedule As System.Windows.Forms.GroupBox
	Friend WithEvents rdoSemiweekly As System.Windows.Forms.RadioButton
	Friend WithEvents rdoMonthly As System.Windows.Forms.RadioButton
	Friend WithEvents grpOverpayment As System.Windows.Forms.GroupBox
	Friend WithEvents rdoNextReturn As System.Windows.Forms.RadioButton
	Friend WithEvents rdoRefund As System.Windows.Forms.RadioButton
	Friend WithEvents lblQuarter As System.Windows.Forms.Label
	Friend WithEvents cboQuarter As System.Windows.Forms.ComboBox
	Friend WithEvents chkNoSS As System.Windows.Forms.CheckBox
	Friend WithEvents grpData As System.Windows.Forms.GroupBox
	Friend WithEvents chkVoucher As System.Windows.Forms.CheckBox
	Friend WithEvents chkVoucherFillin As System.Windows.Forms.CheckBox
	Friend WithEvents chkVoucherAmount As System.Windows.Forms.CheckBox
	Friend WithEvents tbs As System.Windows.Forms.TabControl
	Friend WithEvents lblDay12 As System.Windows.Forms.Label
	Friend WithEvents txtDay12 As System.Windows.Forms.TextBox
	Friend WithEvents tabVoucher As System.Windows.Forms.TabPage
	Friend WithEvents usrOptionsState As Controls.StatePicker
	Friend WithEvents lblOptionsState As System.Windows.Forms.Label
	Friend WithEvents lblOptionsFinalDate As System.Windows.Forms.Label
	Friend WithEvents dtpOptionsFinalDate As Controls.DatePicker
	Friend WithEvents chkOptionsSeasonal As System.Windows.Forms.CheckBox
	Friend WithEvents chkOptionsClosed As System.Windows.Forms.CheckBox
	Friend WithEvents tabOptions As System.Windows.Forms.TabPage
	Friend WithEvents lblAdjustTips As System.Windows.Forms.Label
	Friend WithEvents txtAdjustTips As System.Windows.Forms.TextBox
	Friend WithEvents tabAdjust As System.Windows.Forms.TabPage
	Friend WithEvents dtpAdjustTips As Controls.DatePicker
	Friend WithEvents dtpAdjustWithholding As Controls.DatePicker
	Friend WithEvents lblAdjustWithholding As System.Windows.Forms.Label
	Friend WithEvents txtAdjustWithholding As System.Windows.Forms.TextBox
	Friend WithEvents dtpAdjustSSMed As Controls.DatePicker
	Friend WithEvents lblAdjustSSMed As System.Windows.Forms.Label
	Friend WithEvents txtAdjustSSMed As System.Windows.Forms.TextBox
	Friend WithEvents lblAdjustSpecialIncomeTax As System.Windows.Forms.Label
	Friend WithEvents txtAdjustSpecialIncomeTax As System.Windows.Forms.TextBox
	Friend WithEvents dtpAdjustSpecialSSMed As Controls.DatePicker
	Friend WithEvents lblAdjustSpecialSSMed As System.Windows.Forms.Label
	Friend WithEvents dtpAdjustSpecialIncomeTax As Controls.DatePicker
	Friend WithEvents txtAdjustSpecialSSMed As System.Windows.Forms.TextBox
	Friend WithEvents chkOptionsSickPay As System.Windows.Forms.CheckBox
	Friend WithEvents chkPrintDesignee As System.Windows.Forms.CheckBox
	Friend WithEvents chkPrintPreparer As System.Windows.Forms.CheckBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.lblDay12 = New System.Windows.Forms.Label
        Me.txtDay12 = New System.Windows.Forms.TextBox
        Me.grpSchedule = New System.Windows.Forms.GroupBox
        Me.rdoMonthly = New System.Windows.Forms.RadioButton
        Me.rdoSemiweekly = New System.Windows.Forms.RadioButton
        Me.grpOverpayment = New System.Windows.Forms.GroupBox
        Me.rdoRefund = New System.Windows.Forms.RadioButton
        Me.rdoNextReturn = New System.Windows.Forms.RadioButton
        Me.cboQuarter = New System.Windows.Forms.ComboBox
        Me.lblQuarter = New System.Windows.Forms.Label
        Me.lblOptionsState = New System.Windows.Forms.Label
        Me.chkOptionsClosed = New System.Windows.Forms.CheckBox
        Me.lblOptionsFinalDate = New System.Windows.Forms.Label
        Me.dtpOptionsFinalDate = New RenbeTix.Controls.DatePicker
        Me.chkOptionsSeasonal = New System.Windows.Forms.CheckBox
        Me.chkNoSS = New System.Windows.Forms.CheckBox
        Me.lblAdjustTips = New System.Windows.Forms.Label
        Me.txtAdjustTips = New System.Windows.Forms.TextBox
        Me.grpData = New System.Windows.Forms.GroupBox
        Me.chkVoucher = New System.Windows.Forms.CheckBox
        Me.chkVoucherAmount = New System.Windows.Forms.CheckBox
        Me.chkVoucherFillin = New System.Windows.Forms.CheckBox
        Me.tbs = New System.Windows.Forms.TabControl
        Me.tabOptions = New System.Windows.Forms.TabPage
        Me.chkPrintPreparer = New System.Windows.Forms.CheckBox
        Me.chkPrintDesignee = New System.Windows.Forms.CheckBox
        Me.chkOptionsSickPay = New System.Windows.Forms.CheckBox
        Me.usrOptionsState = New RenbeTix.Controls.StatePicker
        Me.tabAdjust = New System.Windows.Forms.TabPage
        Me.dtpAdjustSpecialSSMed = New RenbeTix.Controls.DatePicker
        Me.lblAdjustSpecialSSMed = New System.Windows.Forms.Label
        Me.txtAdjustSpecialSSMed = New System.Windows.Forms.TextBox
        Me.dtpAdjustSpecialIncomeTax = New RenbeTix.Controls.DatePicker
        Me.lblAdjustSpecialIncomeTax = New System.Windows.Forms.Label
        Me.txtAdjustSpecialIncomeTax = New System.Windows.Forms.TextBox
        Me.dtpAdjustSSMed = New RenbeTix.Controls.DatePicker
        Me.lblAdjustSSMed = New System.Windows.Forms.Label
        Me.txtAdjustSSMed = New System.Windows.Forms.TextBox
        Me.dtpAdjustWithholding = New RenbeTix.Controls.DatePicker
        Me.lblAdjustWithholding = New System.Windows.Forms.Label
        Me.txtAdjustWithholding = New System.Windows.Forms.TextBox
        Me.dtpAdjustTips = New RenbeTix.Controls.DatePicker
        Me.tabVoucher = New System.Windows.Forms.TabPage
        Me.grpSchedule.SuspendLayout()
        Me.grpOverpayment.SuspendLayout()
        Me.grpData.SuspendLayout()
        Me.tbs.SuspendLayout()
        Me.tabOptions.SuspendLayout()
        Me.tabAdjust.SuspendLayout()
        Me.tabVoucher.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(336, 16)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 6
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(336, 48)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 8
        Me.btnCancel.Text = "Cancel"
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(336, 80)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 9
        Me.btnHelp.Text = "Help"
        '
        'lblDay12
        '
        Me.lblDay12.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDay12.Location = New System.Drawing.Point(16, 20)
        Me.lblDay12.Name = "lblDay12"
        Me.lblDay12.Size = New System.Drawing.Size(204, 16)
        Me.lblDay12.TabIndex = 0
        '
        'txtDay12
        '
        Me.txtDay12.Location = New System.Drawing.Point(224, 16)
        Me.txtDay12.Name = "txtDay12"
        Me.txtDay12.Size = New System.Drawing.Size(60, 20)
        Me.txtDay12.TabIndex = 1
        Me.txtDay12.Text = ""
        '
        'grpSchedule
        '
        Me.grpSchedule.Controls.Add(Me.rdoMonthly)
        Me.grpSchedule.Controls.Add(Me.rdoSemiweekly)
        Me.grpSchedule.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpSchedule.Location = New System.Drawing.Point(20, 48)
        Me.grpSchedule.Name = "grpSchedule"
        Me.grpSchedule.Size = New System.Drawing.Size(152, 68)
        Me.grpSchedule.TabIndex = 3
        Me.grpSchedule.TabStop = False
        Me.grpSchedule.Text = "Deposit Schedule"
        '
        'rdoMonthly
        '
        Me.rdoMonthly.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoMonthly.Location = New System.Drawing.Point(12, 40)
        Me.rdoMonthly.Name = "rdoMonthly"
        Me.rdoMonthly.Size = New System.Drawing.Size(128, 16)
        Me.rdoMonthly.TabIndex = 1
        Me.rdoMonthly.Text = "Monthly schedule."
        '
        'rdoSemiweekly
        '
        Me.rdoSemiweekly.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoSemiweekly.Location = New System.Drawing.Point(12, 20)
        Me.rdoSemiweekly.Name = "rdoSemiweekly"
        Me.rdoSemiweekly.Size = New System.Drawing.Size(128, 16)
        Me.rdoSemiweekly.TabIndex = 0
        Me.rdoSemiweekly.Text = "Semiweekly schedule."
        '
        'grpOverpayment
        '
        Me.grpOverpayment.Controls.Add(Me.rdoRefund)
        Me.grpOverpayment.Controls.Add(Me.rdoNextReturn)
        Me.grpOverpayment.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpOverpayment.Location = New System.Drawing.Point(180, 48)
        Me.grpOverpayment.Name = "grpOverpayment"
        Me.grpOverpayment.Size = New System.Drawing.Size(140, 68)
        Me.grpOverpayment.TabIndex = 4
        Me.grpOverpayment.TabStop = False
        Me.grpOverpayment.Text = "Overpayment Option"
        '
        'rdoRefund
        '
        Me.rdoRefund.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoRefund.Location = New System.Drawing.Point(12, 40)
        Me.rdoRefund.Name = "rdoRefund"
        Me.rdoRefund.Size = New System.Drawing.Size(116, 16)
        Me.rdoRefund.TabIndex = 1
        Me.rdoRefund.Text = "Refund"
        '
        'rdoNextReturn
        '
        Me.rdoNextReturn.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoNextReturn.Location = New System.Drawing.Point(12, 20)
        Me.rdoNextReturn.Name = "rdoNextReturn"
        Me.rdoNextReturn.Size = New System.Drawing.Size(116, 16)
        Me.rdoNextReturn.TabIndex = 0
        Me.rdoNextReturn.Text = "Apply to next return."
        '
        'cboQuarter
        '
        Me.cboQuarter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboQuarter.Items.AddRange(New Object() {"1st Quarter", "2nd Quarter", "3rd Quarter", "4th Quarter"})
        Me.cboQuarter.Location = New System.Drawing.Point(196, 16)
        Me.cboQuarter.Name = "cboQuarter"
        Me.cboQuarter.Size = New System.Drawing.Size(124, 21)
        Me.cboQuarter.TabIndex = 1
        '
        'lblQuarter
        '
        Me.lblQuarter.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblQuarter.Location = New System.Drawing.Point(24, 20)
        Me.lblQuarter.Name = "lblQuarter"
        Me.lblQuarter.Size = New System.Drawing.Size(160, 16)
        Me.lblQuarter.TabIndex = 0
        Me.lblQuarter.Text = "Form 941 Setup Data for:"
        '
        'lblOptionsState
        '
        Me.lblOptionsState.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblOptionsState.Location = New System.Drawing.Point(24, 40)
        Me.lblOptionsState.Name = "lblOptionsState"
        Me.lblOptionsState.Size = New System.Drawing.Size(224, 16)
        Me.lblOptionsState.TabIndex = 1
        Me.lblOptionsState.Text = "State Where You Made Your Deposits:"
        '
        'chkOptionsClosed
        '
        Me.chkOptionsClosed.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkOptionsClosed.Location = New System.Drawing.Point(24, 64)
        Me.chkOptionsClosed.Name = "chkOptionsClosed"
        Me.chkOptionsClosed.Size = New System.Drawing.Size(156, 16)
        Me.chkOptionsClosed.TabIndex = 3
        Me.chkOptionsClosed.Text = "Your business has closed."
        '
        'lblOptionsFinalDate
        '
        Me.lblOptionsFinalDate.Enabled = False
        Me.lblOptionsFinalDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblOptionsFinalDate.Location = New System.Drawing.Point(192, 64)
        Me.lblOptionsFinalDate.Name = "lblOptionsFinalDate"
        Me.lblOptionsFinalDate.Size = New System.Drawing.Size(56, 16)
        Me.lblOptionsFinalDate.TabIndex = 4
        Me.lblOptionsFinalDate.Text = "Final Date:"
        '
        'dtpOptionsFinalDate
        '
        Me.dtpOptionsFinalDate.Enabled = False
        Me.dtpOptionsFinalDate.Location = New System.Drawing.Point(252, 60)
        Me.dtpOptionsFinalDate.Name = "dtpOptionsFinalDate"
        Me.dtpOptionsFinalDate.Size = New System.Drawing.Size(116, 20)
        Me.dtpOptionsFinalDate.TabIndex = 5
        Me.dtpOptionsFinalDate.Value = New Date(1753, 1, 1, 0, 0, 0, 0)
        '
        'chkOptionsSeasonal
        '
        Me.chkOptionsSeasonal.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkOptionsSeasonal.Location = New System.Drawing.Point(24, 88)
        Me.chkOptionsSeasonal.Name = "chkOptionsSeasonal"
        Me.chkOptionsSeasonal.Size = New System.Drawing.Size(156, 16)
        Me.chkOptionsSeasonal.TabIndex = 6
        Me.chkOptionsSeasonal.Text = "Seasonal employer."
        '
        'chkNoSS
        '
        Me.chkNoSS.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkNoSS.Location = New System.Drawing.Point(24, 16)
        Me.chkNoSS.Name = "chkNoSS"
        Me.chkNoSS.Size = New System.Drawing.Size(316, 16)
        Me.chkNoSS.TabIndex = 0
        Me.chkNoSS.Text = "Wages are not subject to social secuirty/Medicare tax."
        '
        'lblAdjustTips
        '
        Me.lblAdjustTips.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblAdjustTips.Location = New System.Drawing.Point(16, 20)
        Me.lblAdjustTips.Name = "lblAdjustTips"
        Me.lblAdjustTips.Size = New System.Drawing.Size(184, 16)
        Me.lblAdjustTips.TabIndex = 0
        Me.lblAdjustTips.Text = "Line 7c. Tips and Life Insurance:"
        '
        'txtAdjustTips
        '
        Me.txtAdjustTips.Location = New System.Drawing.Point(204, 16)
        Me.txtAdjustTips.Name = "txtAdjustTips"
        Me.txtAdjustTips.Size = New System.Drawing.Size(64, 20)
        Me.txtAdjustTips.TabIndex = 1
        Me.txtAdjustTips.Text = ""
        '
        'grpData
        '
        Me.grpData.Controls.Add(Me.txtDay12)
        Me.grpData.Controls.Add(Me.lblDay12)
        Me.grpData.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpData.Location = New System.Drawing.Point(492, 120)
        Me.grpData.Name = "grpData"
        Me.grpData.Size = New System.Drawing.Size(300, 48)
        Me.grpData.TabIndex = 2
        Me.grpData.TabStop = False
        Me.grpData.Text = "Data"
        '
        'chkVoucher
        '
        Me.chkVoucher.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkVoucher.Location = New System.Drawing.Point(32, 24)
        Me.chkVoucher.Name = "chkVoucher"
        Me.chkVoucher.Size = New System.Drawing.Size(336, 16)
        Me.chkVoucher.TabIndex = 0
        Me.chkVoucher.Text = "Include Form 941-V payment voucher."
        '
        'chkVoucherAmount
        '
        Me.chkVoucherAmount.Enabled = False
        Me.chkVoucherAmount.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkVoucherAmount.Location = New System.Drawing.Point(72, 72)
        Me.chkVoucherAmount.Name = "chkVoucherAmount"
        Me.chkVoucherAmount.Size = New System.Drawing.Size(296, 16)
        Me.chkVoucherAmount.TabIndex = 2
        Me.chkVoucherAmount.Text = "Include the balance due as the amount on the voucher."
        '
        'chkVoucherFillin
        '
        Me.chkVoucherFillin.Enabled = False
        Me.chkVoucherFillin.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkVoucherFillin.Location = New System.Drawing.Point(52, 48)
        Me.chkVoucherFillin.Name = "chkVoucherFillin"
        Me.chkVoucherFillin.Size = New System.Drawing.Size(316, 16)
        Me.chkVoucherFillin.TabIndex = 1
        Me.chkVoucherFillin.Text = "Fill-in the data on the voucher."
        '
        'tbs
        '
        Me.tbs.Controls.Add(Me.tabOptions)
        Me.tbs.Controls.Add(Me.tabAdjust)
        Me.tbs.Controls.Add(Me.tabVoucher)
        Me.tbs.Location = New System.Drawing.Point(20, 132)
        Me.tbs.Name = "tbs"
        Me.tbs.SelectedIndex = 0
        Me.tbs.Size = New System.Drawing.Size(412, 216)
        Me.tbs.TabIndex = 5
        '
        'tabOptions
        '
        Me.tabOptions.Controls.Add(Me.chkPrintPreparer)
        Me.tabOptions.Controls.Add(Me.chkPrintDesignee)
        Me.tabOptions.Controls.Add(Me.chkOptionsSickPay)
        Me.tabOptions.Controls.Add(Me.usrOptionsState)
        Me.tabOptions.Controls.Add(Me.chkOptionsSeasonal)
        Me.tabOptions.Controls.Add(Me.lblOptionsFinalDate)
        Me.tabOptions.Controls.Add(Me.chkOptionsClosed)
        Me.tabOptions.Controls.Add(Me.dtpOptionsFinalDate)
        Me.tabOptions.Controls.Add(Me.lblOptionsState)
        Me.tabOptions.Controls.Add(Me.chkNoSS)
        Me.tabOptions.Location = New System.Drawing.Point(4, 22)
        Me.tabOptions.Name = "tabOptions"
        Me.tabOptions.Size = New System.Drawing.Size(404, 190)
        Me.tabOptions.TabIndex = 3
        Me.tabOptions.Text = "Options"
        '
        'chkPrintPreparer
        '
        Me.chkPrintPreparer.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkPrintPreparer.Location = New System.Drawing.Point(24, 160)
        Me.chkPrintPreparer.Name = "chkPrintPreparer"
        Me.chkPrintPreparer.Size = New System.Drawing.Size(344, 16)
        Me.chkPrintPreparer.TabIndex = 9
        Me.chkPrintPreparer.Text = "Print paid preparer data."
        '
        'chkPrintDesignee
        '
        Me.chkPrintDesignee.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkPrintDesignee.Location = New System.Drawing.Point(24, 136)
        Me.chkPrintDesignee.Name = "chkPrintDesignee"
        Me.chkPrintDesignee.Size = New System.Drawing.Size(344, 16)
        Me.chkPrintDesignee.TabIndex = 8
        Me.chkPrintDesignee.Text = "Print third-party designee data."
        '
        'chkOptionsSickPay
        '
        Me.chkOptionsSickPay.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkOptionsSickPay.Location = New System.Drawing.Point(24, 112)
        Me.chkOptionsSickPay.Name = "chkOptionsSickPay"
        Me.chkOptionsSickPay.Size = New System.Drawing.Size(344, 16)
        Me.chkOptionsSickPay.TabIndex = 7
        Me.chkOptionsSickPay.Text = "Include third party sick pay in total wages (line 2 amount)."
        '
        'usrOptionsState
        '
        Me.usrOptionsState.Location = New System.Drawing.Point(252, 36)
        Me.usrOptionsState.Name = "usrOptionsState"
        Me.usrOptionsState.Size = New System.Drawing.Size(56, 24)
        Me.usrOptionsState.Style = Support.cEnumB.StateSet.Both
        Me.usrOptionsState.TabIndex = 2
        '
        'tabAdjust
        '
        Me.tabAdjust.Controls.Add(Me.dtpAdjustSpecialSSMed)
        Me.tabAdjust.Controls.Add(Me.lblAdjustSpecialSSMed)
        Me.tabAdjust.Controls.Add(Me.txtAdjustSpecialSSMed)
        Me.tabAdjust.Controls.Add(Me.dtpAdjustSpecialIncomeTax)
        Me.tabAdjust.Controls.Add(Me.lblAdjustSpecialIncomeTax)
        Me.tabAdjust.Controls.Add(Me.txtAdjustSpecialIncomeTax)
        Me.tabAdjust.Controls.Add(Me.dtpAdjustSSMed)
        Me.tabAdjust.Controls.Add(Me.lblAdjustSSMed)
        Me.tabAdjust.Controls.Add(Me.txtAdjustSSMed)
        Me.tabAdjust.Controls.Add(Me.dtpAdjustWithholding)
        Me.tabAdjust.Controls.Add(Me.lblAdjustWithholding)
        Me.tabAdjust.Controls.Add(Me.txtAdjustWithholding)
        Me.tabAdjust.Controls.Add(Me.dtpAdjustTips)
        Me.tabAdjust.Controls.Add(Me.lblAdjustTips)
        Me.tabAdjust.Controls.Add(Me.txtAdjustTips)
        Me.tabAdjust.Location = New System.Drawing.Point(4, 22)
        Me.tabAdjust.Name = "tabAdjust"
        Me.tabAdjust.Size = New System.Drawing.Size(404, 190)
        Me.tabAdjust.TabIndex = 4
        Me.tabAdjust.Text = "Adjustments"
        '
        'dtpAdjustSpecialSSMed
        '
        Me.dtpAdjustSpecialSSMed.Location = New System.Drawing.Point(276, 128)
        Me.dtpAdjustSpecialSSMed.Name = "dtpAdjustSpecialSSMed"
        Me.dtpAdjustSpecialSSMed.Size = New System.Drawing.Size(116, 20)
        Me.dtpAdjustSpecialSSMed.TabIndex = 14
        Me.dtpAdjustSpecialSSMed.Value = New Date(2004, 11, 11, 0, 0, 0, 0)
        '
        'lblAdjustSpecialSSMed
        '
        Me.lblAdjustSpecialSSMed.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblAdjustSpecialSSMed.Location = New System.Drawing.Point(16, 132)
        Me.lblAdjustSpecialSSMed.Name = "lblAdjustSpecialSSMed"
        Me.lblAdjustSpecialSSMed.Size = New System.Drawing.Size(184, 16)
        Me.lblAdjustSpecialSSMed.TabIndex = 12
        Me.lblAdjustSpecialSSMed.Text = "Line 7g. Special Social Security/Med:"
        '
        'txtAdjustSpecialSSMed
        '
        Me.txtAdjustSpecialSSMed.Location = New System.Drawing.Point(204, 128)
        Me.txtAdjustSpecialSSMed.Name = "txtAdjustSpecialSSMed"
        Me.txtAdjustSpecialSSMed.Size = New System.Drawing.Size(64, 20)
        Me.txtAdjustSpecialSSMed.TabIndex = 13
        Me.txtAdjustSpecialSSMed.Text = ""
        '
        'dtpAdjustSpecialIncomeTax
        '
        Me.dtpAdjustSpecialIncomeTax.Location = New System.Drawing.Point(276, 100)
        Me.dtpAdjustSpecialIncomeTax.Name = "dtpAdjustSpecialIncomeTax"
        Me.dtpAdjustSpecialIncomeTax.Size = New System.Drawing.Size(116, 20)
        Me.dtpAdjustSpecialIncomeTax.TabIndex = 11
        Me.dtpAdjustSpecialIncomeTax.Value = New Date(2004, 11, 11, 0, 0, 0, 0)
        '
        'lblAdjustSpecialIncomeTax
        '
        Me.lblAdjustSpecialIncomeTax.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblAdjustSpecialIncomeTax.Location = New System.Drawing.Point(16, 104)
        Me.lblAdjustSpecialIncomeTax.Name = "lblAdjustSpecialIncomeTax"
        Me.lblAdjustSpecialIncomeTax.Size = New System.Drawing.Size(184, 16)
        Me.lblAdjustSpecialIncomeTax.TabIndex = 9
        Me.lblAdjustSpecialIncomeTax.Text = "Line 7f. Special Income Tax:"
        '
        'txtAdjustSpecialIncomeTax
        '
        Me.txtAdjustSpecialIncomeTax.Location = New System.Drawing.Point(204, 100)
        Me.txtAdjustSpecialIncomeTax.Name = "txtAdjustSpecialIncomeTax"
        Me.txtAdjustSpecialIncomeTax.Size = New System.Drawing.Size(64, 20)
        Me.txtAdjustSpecialIncomeTax.TabIndex = 10
        Me.txtAdjustSpecialIncomeTax.Text = ""
        '
        'dtpAdjustSSMed
        '
        Me.dtpAdjustSSMed.Location = New System.Drawing.Point(276, 72)
        Me.dtpAdjustSSMed.Name = "dtpAdjustSSMed"
        Me.dtpAdjustSSMed.Size = New System.Drawing.Size(116, 20)
        Me.dtpAdjustSSMed.TabIndex = 8
        Me.dtpAdjustSSMed.Value = New Date(2004, 11, 11, 0, 0, 0, 0)
        '
        'lblAdjustSSMed
        '
        Me.lblAdjustSSMed.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblAdjustSSMed.Location = New System.Drawing.Point(16, 76)
        Me.lblAdjustSSMed.Name = "lblAdjustSSMed"
        Me.lblAdjustSSMed.Size = New System.Drawing.Size(184, 16)
        Me.lblAdjustSSMed.TabIndex = 6
        Me.lblAdjustSSMed.Text = "Line 7e. Social Security and Med:"
        '
        'txtAdjustSSMed
        '
        Me.txtAdjustSSMed.Location = New System.Drawing.Point(204, 72)
        Me.txtAdjustSSMed.Name = "txtAdjustSSMed"
        Me.txtAdjustSSMed.Size = New System.Drawing.Size(64, 20)
        Me.txtAdjustSSMed.TabIndex = 7
        Me.txtAdjustSSMed.Text = ""
        '
        'dtpAdjustWithholding
        '
        Me.dtpAdjustWithholding.Location = New System.Drawing.Point(276, 44)
        Me.dtpAdjustWithholding.Name = "dtpAdjustWithholding"
        Me.dtpAdjustWithholding.Size = New System.Drawing.Size(116, 20)
        Me.dtpAdjustWithholding.TabIndex = 5
        Me.dtpAdjustWithholding.Value = New Date(2004, 11, 11, 0, 0, 0, 0)
        '
        'lblAdjustWithholding
        '
        Me.lblAdjustWithholding.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblAdjustWithholding.Location = New System.Drawing.Point(16, 48)
        Me.lblAdjustWithholding.Name = "lblAdjustWithholding"
        Me.lblAdjustWithholding.Size = New System.Drawing.Size(184, 16)
        Me.lblAdjustWithholding.TabIndex = 3
        Me.lblAdjustWithholding.Text = "Line 7d. Income tax withholding:"
        '
        'txtAdjustWithholding
        '
        Me.txtAdjustWithholding.Location = New System.Drawing.Point(204, 44)
        Me.txtAdjustWithholding.Name = "txtAdjustWithholding"
        Me.txtAdjustWithholding.Size = New System.Drawing.Size(64, 20)
        Me.txtAdjustWithholding.TabIndex = 4
        Me.txtAdjustWithholding.Text = ""
        '
        'dtpAdjustTips
        '
        Me.dtpAdjustTips.Location = New System.Drawing.Point(276, 16)
        Me.dtpAdjustTips.Name = "dtpAdjustTips"
        Me.dtpAdjustTips.Size = New System.Drawing.Size(116, 20)
        Me.dtpAdjustTips.TabIndex = 2
        Me.dtpAdjustTips.Value = New Date(2004, 11, 11, 0, 0, 0, 0)
        '
        'tabVoucher
        '
        Me.tabVoucher.Controls.Add(Me.chkVoucherAmount)
        Me.tabVoucher.Controls.Add(Me.chkVoucherFillin)
        Me.tabVoucher.Controls.Add(Me.chkVoucher)
        Me.tabVoucher.Location = New System.Drawing.Point(4, 22)
        Me.tabVoucher.Name = "tabVoucher"
        Me.tabVoucher.Size = New System.Drawing.Size(404, 190)
        Me.tabVoucher.TabIndex = 1
        Me.tabVoucher.Text = "Voucher"
        '
        'frmRpTX_Form941_Setup
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(454, 364)
        Me.Controls.Add(Me.tbs)
        Me.Controls.Add(Me.grpData)
        Me.Controls.Add(Me.lblQuarter)
        Me.Controls.Add(Me.cboQuarter)
        Me.Controls.Add(Me.grpOverpayment)
        Me.Controls.Add(Me.grpSchedule)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmRpTX_Form941_Setup"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Form 941 Setup"
        Me.grpSchedule.ResumeLayout(False)
        Me.grpOverpayment.ResumeLayout(False)
        Me.grpData.ResumeLayout(False)
        Me.tbs.ResumeLayout(False)
        Me.tabOptions.ResumeLayout(False)
        Me.tabAdjust.ResumeLayout(False)
        Me.tabVoucher.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
