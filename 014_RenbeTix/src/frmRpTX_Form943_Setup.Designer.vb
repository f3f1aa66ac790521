<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRpTX_Form943_Setup
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents chkNoFuture As System.Windows.Forms.CheckBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents grpSchedule As System.Windows.Forms.GroupBox
    Friend WithEvents rdoSemiweekly As System.Windows.Forms.RadioButton
    Friend WithEvents rdoMonthly As System.Windows.Forms.RadioButton
    Friend WithEvents tabPrint As System.Windows.Forms.TabPage
    Friend WithEvents tabOther As System.Windows.Forms.TabPage
    Friend WithEvents grpOverpayment As System.Windows.Forms.GroupBox
    Friend WithEvents rdoRefund As System.Windows.Forms.RadioButton
    Friend WithEvents tabAdditional As System.Windows.Forms.TabPage
    Friend WithEvents rdoNextReturn As System.Windows.Forms.RadioButton
    Friend WithEvents chkDifferentAddress As System.Windows.Forms.CheckBox
    Friend WithEvents dtpAdjustment As RenbeTix.Controls.DatePicker
    Friend WithEvents lblAdjustmentDate As System.Windows.Forms.Label
    Friend WithEvents lblAdjustment As System.Windows.Forms.Label
    Friend WithEvents txtAdjustment As System.Windows.Forms.TextBox
    Friend WithEvents chkHeading As System.Windows.Forms.CheckBox
    Friend WithEvents txtStateCode As System.Windows.Forms.TextBox
    Friend WithEvents chkVoucherAmount As System.Windows.Forms.CheckBox
    Friend WithEvents lblStateCode As System.Windows.Forms.Label
    Friend WithEvents chkVoucherFillin As System.Windows.Forms.CheckBox
    Friend WithEvents tbs As System.Windows.Forms.TabControl
    Friend WithEvents chkVoucher As System.Windows.Forms.CheckBox
    Friend WithEvents chkPrintDesignee As System.Windows.Forms.CheckBox
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.grpOverpayment = New System.Windows.Forms.GroupBox
        Me.rdoRefund = New System.Windows.Forms.RadioButton
        Me.rdoNextReturn = New System.Windows.Forms.RadioButton
        Me.grpSchedule = New System.Windows.Forms.GroupBox
        Me.rdoMonthly = New System.Windows.Forms.RadioButton
        Me.rdoSemiweekly = New System.Windows.Forms.RadioButton
        Me.tbs = New System.Windows.Forms.TabControl
        Me.tabPrint = New System.Windows.Forms.TabPage
        Me.chkPrintDesignee = New System.Windows.Forms.CheckBox
        Me.chkHeading = New System.Windows.Forms.CheckBox
        Me.chkVoucherAmount = New System.Windows.Forms.CheckBox
        Me.chkVoucherFillin = New System.Windows.Forms.CheckBox
        Me.chkVoucher = New System.Windows.Forms.CheckBox
        Me.tabAdditional = New System.Windows.Forms.TabPage
        Me.dtpAdjustment = New RenbeTix.Controls.DatePicker
        Me.lblAdjustmentDate = New System.Windows.Forms.Label
        Me.lblAdjustment = New System.Windows.Forms.Label
        Me.txtAdjustment = New System.Windows.Forms.TextBox
        Me.tabOther = New System.Windows.Forms.TabPage
        Me.txtStateCode = New System.Windows.Forms.TextBox
        Me.lblStateCode = New System.Windows.Forms.Label
        Me.chkNoFuture = New System.Windows.Forms.CheckBox
        Me.chkDifferentAddress = New System.Windows.Forms.CheckBox
        Me.grpOverpayment.SuspendLayout()
        Me.grpSchedule.SuspendLayout()
        Me.tbs.SuspendLayout()
        Me.tabPrint.SuspendLayout()
        Me.tabAdditional.SuspendLayout()
        Me.tabOther.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(340, 80)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 5
        Me.btnHelp.Text = "Help"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(340, 48)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(340, 16)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 3
        Me.btnOK.Text = "OK"
        '
        'grpOverpayment
        '
        Me.grpOverpayment.Controls.Add(Me.rdoRefund)
        Me.grpOverpayment.Controls.Add(Me.rdoNextReturn)
        Me.grpOverpayment.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpOverpayment.Location = New System.Drawing.Point(184, 20)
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
        'grpSchedule
        '
        Me.grpSchedule.Controls.Add(Me.rdoMonthly)
        Me.grpSchedule.Controls.Add(Me.rdoSemiweekly)
        Me.grpSchedule.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpSchedule.Location = New System.Drawing.Point(24, 20)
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
        'tbs
        '
        Me.tbs.Controls.Add(Me.tabPrint)
        Me.tbs.Controls.Add(Me.tabAdditional)
        Me.tbs.Controls.Add(Me.tabOther)
        Me.tbs.Location = New System.Drawing.Point(24, 124)
        Me.tbs.Name = "tbs"
        Me.tbs.SelectedIndex = 0
        Me.tbs.Size = New System.Drawing.Size(412, 176)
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
        Me.tabPrint.Size = New System.Drawing.Size(404, 150)
        Me.tabPrint.TabIndex = 1
        Me.tabPrint.Text = "Printing Options"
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
        'chkHeading
        '
        Me.chkHeading.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkHeading.Location = New System.Drawing.Point(32, 20)
        Me.chkHeading.Name = "chkHeading"
        Me.chkHeading.Size = New System.Drawing.Size(340, 16)
        Me.chkHeading.TabIndex = 0
        Me.chkHeading.Text = "Print the company name and address in the label section."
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
        'chkVoucher
        '
        Me.chkVoucher.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkVoucher.Location = New System.Drawing.Point(32, 68)
        Me.chkVoucher.Name = "chkVoucher"
        Me.chkVoucher.Size = New System.Drawing.Size(336, 16)
        Me.chkVoucher.TabIndex = 2
        Me.chkVoucher.Text = "Include Form 943-V payment voucher."
        '
        'tabAdditional
        '
        Me.tabAdditional.Controls.Add(Me.dtpAdjustment)
        Me.tabAdditional.Controls.Add(Me.lblAdjustmentDate)
        Me.tabAdditional.Controls.Add(Me.lblAdjustment)
        Me.tabAdditional.Controls.Add(Me.txtAdjustment)
        Me.tabAdditional.Location = New System.Drawing.Point(4, 22)
        Me.tabAdditional.Name = "tabAdditional"
        Me.tabAdditional.Size = New System.Drawing.Size(404, 150)
        Me.tabAdditional.TabIndex = 4
        Me.tabAdditional.Text = "Additional Data"
        Me.tabAdditional.Visible = False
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
        'lblAdjustment
        '
        Me.lblAdjustment.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblAdjustment.Location = New System.Drawing.Point(44, 24)
        Me.lblAdjustment.Name = "lblAdjustment"
        Me.lblAdjustment.Size = New System.Drawing.Size(176, 16)
        Me.lblAdjustment.TabIndex = 0
        Me.lblAdjustment.Text = "Line 8: Adjustment for prior year:"
        '
        'txtAdjustment
        '
        Me.txtAdjustment.Location = New System.Drawing.Point(228, 20)
        Me.txtAdjustment.Name = "txtAdjustment"
        Me.txtAdjustment.Size = New System.Drawing.Size(72, 20)
        Me.txtAdjustment.TabIndex = 1
        Me.txtAdjustment.Text = ""
        '
        'tabOther
        '
        Me.tabOther.Controls.Add(Me.txtStateCode)
        Me.tabOther.Controls.Add(Me.lblStateCode)
        Me.tabOther.Controls.Add(Me.chkNoFuture)
        Me.tabOther.Controls.Add(Me.chkDifferentAddress)
        Me.tabOther.Location = New System.Drawing.Point(4, 22)
        Me.tabOther.Name = "tabOther"
        Me.tabOther.Size = New System.Drawing.Size(404, 150)
        Me.tabOther.TabIndex = 3
        Me.tabOther.Text = "Other Options"
        Me.tabOther.Visible = False
        '
        'txtStateCode
        '
        Me.txtStateCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtStateCode.Location = New System.Drawing.Point(248, 16)
        Me.txtStateCode.MaxLength = 2
        Me.txtStateCode.Name = "txtStateCode"
        Me.txtStateCode.Size = New System.Drawing.Size(44, 20)
        Me.txtStateCode.TabIndex = 1
        Me.txtStateCode.Text = ""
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
        'chkNoFuture
        '
        Me.chkNoFuture.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkNoFuture.Location = New System.Drawing.Point(20, 68)
        Me.chkNoFuture.Name = "chkNoFuture"
        Me.chkNoFuture.Size = New System.Drawing.Size(156, 16)
        Me.chkNoFuture.TabIndex = 3
        Me.chkNoFuture.Text = "Do not have to file in future."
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
        'frmRpTX_Form943_Setup
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(460, 320)
        Me.Controls.Add(Me.tbs)
        Me.Controls.Add(Me.grpOverpayment)
        Me.Controls.Add(Me.grpSchedule)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmRpTX_Form943_Setup"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Form 943 Setup"
        Me.grpOverpayment.ResumeLayout(False)
        Me.grpSchedule.ResumeLayout(False)
        Me.tbs.ResumeLayout(False)
        Me.tabPrint.ResumeLayout(False)
        Me.tabAdditional.ResumeLayout(False)
        Me.tabOther.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
