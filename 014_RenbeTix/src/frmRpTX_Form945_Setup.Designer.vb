Option Strict Off
Option Explicit On

Partial Class frmRpTX_Form945_Setup
	Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    Friend WithEvents btnOK As System.Windows.Forms.Button
	Friend WithEvents btnCancel As System.Windows.Forms.Button
	Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents grpSchedule As System.Windows.Forms.GroupBox
	Friend WithEvents rdoSemiweekly As System.Windows.Forms.RadioButton
	Friend WithEvents rdoMonthly As System.Windows.Forms.RadioButton
    Friend WithEvents grpOverpayment As System.Windows.Forms.GroupBox
	Friend WithEvents rdoNextReturn As System.Windows.Forms.RadioButton
	Friend WithEvents rdoRefund As System.Windows.Forms.RadioButton
	Friend WithEvents lblStateCode As System.Windows.Forms.Label
	Friend WithEvents txtStateCode As System.Windows.Forms.TextBox
	Friend WithEvents chkDifferentAddress As System.Windows.Forms.CheckBox
	Friend WithEvents chkNoFuture As System.Windows.Forms.CheckBox
	Friend WithEvents lblFinalDate As System.Windows.Forms.Label
    Friend WithEvents dtpFinalDate As Controls.DatePicker
    Friend WithEvents chkVoucher As System.Windows.Forms.CheckBox
    Friend WithEvents chkVoucherFillin As System.Windows.Forms.CheckBox
    Friend WithEvents chkVoucherAmount As System.Windows.Forms.CheckBox
	Friend WithEvents tbs As System.Windows.Forms.TabControl
    Friend WithEvents tabPrint As System.Windows.Forms.TabPage
    Friend WithEvents tabOther As System.Windows.Forms.TabPage
    Friend WithEvents chkHeading As System.Windows.Forms.CheckBox
    Friend WithEvents tabAdditional As System.Windows.Forms.TabPage
    Friend WithEvents dtpAdjustment As Controls.DatePicker
	Friend WithEvents lblAdjustmentDate As System.Windows.Forms.Label
	Friend WithEvents lblAdjustment As System.Windows.Forms.Label
	Friend WithEvents txtAdjustment As System.Windows.Forms.TextBox
    Friend WithEvents chkPrintDesignee As System.Windows.Forms.CheckBox
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.grpSchedule = New System.Windows.Forms.GroupBox()
        Me.rdoMonthly = New System.Windows.Forms.RadioButton()
        Me.rdoSemiweekly = New System.Windows.Forms.RadioButton()
        Me.grpOverpayment = New System.Windows.Forms.GroupBox()
        Me.rdoRefund = New System.Windows.Forms.RadioButton()
        Me.rdoNextReturn = New System.Windows.Forms.RadioButton()
        Me.lblStateCode = New System.Windows.Forms.Label()
        Me.txtStateCode = New System.Windows.Forms.TextBox()
        Me.chkDifferentAddress = New System.Windows.Forms.CheckBox()
        Me.chkNoFuture = New System.Windows.Forms.CheckBox()
        Me.lblFinalDate = New System.Windows.Forms.Label()
        Me.dtpFinalDate = New RenbeTix.Controls.DatePicker()
        Me.lblAdjustment = New System.Windows.Forms.Label()
        Me.txtAdjustment = New System.Windows.Forms.TextBox()
        Me.chkVoucher = New System.Windows.Forms.CheckBox()
        Me.chkVoucherAmount = New System.Windows.Forms.CheckBox()
        Me.chkVoucherFillin = New System.Windows.Forms.CheckBox()
        Me.tbs = New System.Windows.Forms.TabControl()
        Me.tabPrint = New System.Windows.Forms.TabPage()
        Me.chkHeading = New System.Windows.Forms.CheckBox()
        Me.tabAdditional = New System.Windows.Forms.TabPage()
        Me.dtpAdjustment = New RenbeTix.Controls.DatePicker()
        Me.lblAdjustmentDate = New System.Windows.Forms.Label()
        Me.tabOther = New System.Windows.Forms.TabPage()
        Me.chkPrintDesignee = New System.Windows.Forms.CheckBox()
        Me.grpSchedule.SuspendLayout()
        Me.grpOverpayment.SuspendLayout()
        Me.tbs.SuspendLayout()
        Me.tabPrint.SuspendLayout()
        Me.tabAdditional.SuspendLayout()
        Me.tabOther.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(336, 16)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 3
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(336, 48)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "Cancel"
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(336, 80)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 5
        Me.btnHelp.Text = "Help"
        '
        'grpSchedule
        '
        Me.grpSchedule.Controls.Add(Me.rdoMonthly)
        Me.grpSchedule.Controls.Add(Me.rdoSemiweekly)
        Me.grpSchedule.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpSchedule.Location = New System.Drawing.Point(20, 20)
        Me.grpSchedule.Name = "grpSchedule"
        Me.grpSchedule.Size = New System.Drawing.Size(152, 68)
        Me.grpSchedule.TabIndex = 0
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
        Me.grpOverpayment.Location = New System.Drawing.Point(180, 20)
        Me.grpOverpayment.Name = "grpOverpayment"
        Me.grpOverpayment.Size = New System.Drawing.Size(140, 68)
        Me.grpOverpayment.TabIndex = 1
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
        'lblStateCode
        '
        Me.lblStateCode.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblStateCode.Location = New System.Drawing.Point(20, 20)
        Me.lblStateCode.Name = "lblStateCode"
        Me.lblStateCode.Size = New System.Drawing.Size(224, 16)
        Me.lblStateCode.TabIndex = 0
        Me.lblStateCode.Text = "State Code in which Deposits Were Made:"
        '
        'txtStateCode
        '
        Me.txtStateCode.Location = New System.Drawing.Point(248, 16)
        Me.txtStateCode.MaxLength = 2
        Me.txtStateCode.Name = "txtStateCode"
        Me.txtStateCode.Size = New System.Drawing.Size(44, 20)
        Me.txtStateCode.TabIndex = 1
        Me.txtStateCode.Text = ""
        '
        'chkDifferentAddress
        '
        Me.chkDifferentAddress.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkDifferentAddress.Location = New System.Drawing.Point(20, 44)
        Me.chkDifferentAddress.Name = "chkDifferentAddress"
        Me.chkDifferentAddress.Size = New System.Drawing.Size(272, 16)
        Me.chkDifferentAddress.TabIndex = 2
        Me.chkDifferentAddress.Text = "Address is different from prior return."
        '
        'chkNoFuture
        '
        Me.chkNoFuture.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkNoFuture.Location = New System.Drawing.Point(20, 68)
        Me.chkNoFuture.Name = "chkNoFuture"
        Me.chkNoFuture.Size = New System.Drawing.Size(156, 16)
        Me.chkNoFuture.TabIndex = 3
        Me.chkNoFuture.Text = "Do not have to file in future."
        '
        'lblFinalDate
        '
        Me.lblFinalDate.Enabled = False
        Me.lblFinalDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblFinalDate.Location = New System.Drawing.Point(188, 68)
        Me.lblFinalDate.Name = "lblFinalDate"
        Me.lblFinalDate.Size = New System.Drawing.Size(56, 16)
        Me.lblFinalDate.TabIndex = 4
        Me.lblFinalDate.Text = "Final Date:"
        '
        'dtpFinalDate
        '
        Me.dtpFinalDate.Enabled = False
        Me.dtpFinalDate.Location = New System.Drawing.Point(248, 64)
        Me.dtpFinalDate.Name = "dtpFinalDate"
        Me.dtpFinalDate.Size = New System.Drawing.Size(116, 20)
        Me.dtpFinalDate.TabIndex = 5
        Me.dtpFinalDate.Value = New Date(1753, 1, 1, 0, 0, 0, 0)
        '
        'lblAdjustment
        '
        Me.lblAdjustment.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblAdjustment.Location = New System.Drawing.Point(44, 24)
        Me.lblAdjustment.Name = "lblAdjustment"
        Me.lblAdjustment.Size = New System.Drawing.Size(176, 16)
        Me.lblAdjustment.TabIndex = 0
        Me.lblAdjustment.Text = "Line 3: Adjustment:"
        '
        'txtAdjustment
        '
        Me.txtAdjustment.Location = New System.Drawing.Point(228, 20)
        Me.txtAdjustment.Name = "txtAdjustment"
        Me.txtAdjustment.Size = New System.Drawing.Size(72, 20)
        Me.txtAdjustment.TabIndex = 1
        Me.txtAdjustment.Text = ""
        '
        'chkVoucher
        '
        Me.chkVoucher.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkVoucher.Location = New System.Drawing.Point(32, 68)
        Me.chkVoucher.Name = "chkVoucher"
        Me.chkVoucher.Size = New System.Drawing.Size(336, 16)
        Me.chkVoucher.TabIndex = 2
        Me.chkVoucher.Text = "Include Form 945-V payment voucher."
        '
        'chkVoucherAmount
        '
        Me.chkVoucherAmount.Enabled = False
        Me.chkVoucherAmount.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkVoucherAmount.Location = New System.Drawing.Point(72, 108)
        Me.chkVoucherAmount.Name = "chkVoucherAmount"
        Me.chkVoucherAmount.Size = New System.Drawing.Size(296, 16)
        Me.chkVoucherAmount.TabIndex = 4
        Me.chkVoucherAmount.Text = "Include the balance due as the amount on the voucher."
        '
        'chkVoucherFillin
        '
        Me.chkVoucherFillin.Enabled = False
        Me.chkVoucherFillin.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkVoucherFillin.Location = New System.Drawing.Point(52, 88)
        Me.chkVoucherFillin.Name = "chkVoucherFillin"
        Me.chkVoucherFillin.Size = New System.Drawing.Size(316, 16)
        Me.chkVoucherFillin.TabIndex = 3
        Me.chkVoucherFillin.Text = "Fill-in the data on the voucher."
        '
        'tbs
        '
        Me.tbs.Controls.Add(Me.tabPrint)
        Me.tbs.Controls.Add(Me.tabAdditional)
        Me.tbs.Controls.Add(Me.tabOther)
        Me.tbs.Location = New System.Drawing.Point(20, 120)
        Me.tbs.Name = "tbs"
        Me.tbs.SelectedIndex = 0
        Me.tbs.Size = New System.Drawing.Size(412, 180)
        Me.tbs.TabIndex = 2
        '
        'tabPrint
        '
        Me.tabPrint.Controls.Add(Me.chkPrintDesignee)
        Me.tabPrint.Controls.Add(Me.chkHeading)
        Me.tabPrint.Controls.Add(Me.chkVoucherAmount)
        Me.tabPrint.Controls.Add(Me.chkVoucherFillin)
        Me.tabPrint.Controls.Add(Me.chkVoucher)
        Me.tabPrint.Location = New System.Drawing.Point(4, 22)
        Me.tabPrint.Name = "tabPrint"
        Me.tabPrint.Size = New System.Drawing.Size(404, 154)
        Me.tabPrint.TabIndex = 1
        Me.tabPrint.Text = "Printing Options"
        '
        'chkHeading
        '
        Me.chkHeading.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkHeading.Location = New System.Drawing.Point(32, 20)
        Me.chkHeading.Name = "chkHeading"
        Me.chkHeading.Size = New System.Drawing.Size(340, 16)
        Me.chkHeading.TabIndex = 0
        Me.chkHeading.Text = "Print the company name and address in the label section."
        '
        'tabAdditional
        '
        Me.tabAdditional.Controls.Add(Me.dtpAdjustment)
        Me.tabAdditional.Controls.Add(Me.lblAdjustmentDate)
        Me.tabAdditional.Controls.Add(Me.lblAdjustment)
        Me.tabAdditional.Controls.Add(Me.txtAdjustment)
        Me.tabAdditional.Location = New System.Drawing.Point(4, 22)
        Me.tabAdditional.Name = "tabAdditional"
        Me.tabAdditional.Size = New System.Drawing.Size(404, 154)
        Me.tabAdditional.TabIndex = 4
        Me.tabAdditional.Text = "Additional Data"
        '
        'dtpAdjustment
        '
        Me.dtpAdjustment.Location = New System.Drawing.Point(228, 44)
        Me.dtpAdjustment.Name = "dtpAdjustment"
        Me.dtpAdjustment.Size = New System.Drawing.Size(116, 20)
        Me.dtpAdjustment.TabIndex = 3
        Me.dtpAdjustment.Value = New Date(1753, 1, 1, 0, 0, 0, 0)
        '
        'lblAdjustmentDate
        '
        Me.lblAdjustmentDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblAdjustmentDate.Location = New System.Drawing.Point(80, 48)
        Me.lblAdjustmentDate.Name = "lblAdjustmentDate"
        Me.lblAdjustmentDate.Size = New System.Drawing.Size(140, 16)
        Me.lblAdjustmentDate.TabIndex = 2
        Me.lblAdjustmentDate.Text = "Adjustment Date:"
        '
        'tabOther
        '
        Me.tabOther.Controls.Add(Me.lblFinalDate)
        Me.tabOther.Controls.Add(Me.chkNoFuture)
        Me.tabOther.Controls.Add(Me.chkDifferentAddress)
        Me.tabOther.Controls.Add(Me.txtStateCode)
        Me.tabOther.Controls.Add(Me.dtpFinalDate)
        Me.tabOther.Controls.Add(Me.lblStateCode)
        Me.tabOther.Location = New System.Drawing.Point(4, 22)
        Me.tabOther.Name = "tabOther"
        Me.tabOther.Size = New System.Drawing.Size(404, 154)
        Me.tabOther.TabIndex = 3
        Me.tabOther.Text = "Other Options"
        '
        'chkPrintDesignee
        '
        Me.chkPrintDesignee.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkPrintDesignee.Location = New System.Drawing.Point(32, 44)
        Me.chkPrintDesignee.Name = "chkPrintDesignee"
        Me.chkPrintDesignee.Size = New System.Drawing.Size(340, 16)
        Me.chkPrintDesignee.TabIndex = 1
        Me.chkPrintDesignee.Text = "Print third-party designee data."
        '
        'frmRpTX_Form945_Setup
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(450, 320)
        Me.Controls.Add(Me.tbs)
        Me.Controls.Add(Me.grpOverpayment)
        Me.Controls.Add(Me.grpSchedule)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmRpTX_Form945_Setup"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Form 945 Setup"
        Me.grpSchedule.ResumeLayout(False)
        Me.grpOverpayment.ResumeLayout(False)
        Me.tbs.ResumeLayout(False)
        Me.tabPrint.ResumeLayout(False)
        Me.tabAdditional.ResumeLayout(False)
        Me.tabOther.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
