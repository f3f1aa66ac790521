<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRpTX_Form944_Setup
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents usrOptionsState As RenbeTix.Controls.StatePicker
    Friend WithEvents lblOptionsState As System.Windows.Forms.Label
    Friend WithEvents chkNoSS As System.Windows.Forms.CheckBox
    Friend WithEvents grpOverpayment As System.Windows.Forms.GroupBox
    Friend WithEvents rdoRefund As System.Windows.Forms.RadioButton
    Friend WithEvents rdoNextReturn As System.Windows.Forms.RadioButton
    Friend WithEvents lblOptionsFinalDate As System.Windows.Forms.Label
    Friend WithEvents chkOptionsClosed As System.Windows.Forms.CheckBox
    Friend WithEvents dtpOptionsFinalDate As RenbeTix.Controls.DatePicker
    Friend WithEvents tbs As System.Windows.Forms.TabControl
    Friend WithEvents tabOptions As System.Windows.Forms.TabPage
    Friend WithEvents tabAdjustments As System.Windows.Forms.TabPage
    Friend WithEvents dtpAdjustSpecialSSMed As RenbeTix.Controls.DatePicker
    Friend WithEvents lblAdjustSpecialSSMed As System.Windows.Forms.Label
    Friend WithEvents txtAdjustSpecialSSMed As System.Windows.Forms.TextBox
    Friend WithEvents dtpAdjustSpecialIncomeTax As RenbeTix.Controls.DatePicker
    Friend WithEvents lblAdjustSpecialIncomeTax As System.Windows.Forms.Label
    Friend WithEvents txtAdjustSpecialIncomeTax As System.Windows.Forms.TextBox
    Friend WithEvents dtpAdjustSSMed As RenbeTix.Controls.DatePicker
    Friend WithEvents lblAdjustSSMed As System.Windows.Forms.Label
    Friend WithEvents txtAdjustSSMed As System.Windows.Forms.TextBox
    Friend WithEvents dtpAdjustWithholding As RenbeTix.Controls.DatePicker
    Friend WithEvents lblAdjustWithholding As System.Windows.Forms.Label
    Friend WithEvents txtAdjustWithholding As System.Windows.Forms.TextBox
    Friend WithEvents chkPrintDesignee As System.Windows.Forms.CheckBox
    Friend WithEvents chkPrintPreparer As System.Windows.Forms.CheckBox
    Friend WithEvents tabVoucher As System.Windows.Forms.TabPage
    Friend WithEvents chkVoucherAmount As System.Windows.Forms.CheckBox
    Friend WithEvents chkVoucherFillin As System.Windows.Forms.CheckBox
    Friend WithEvents chkVoucher As System.Windows.Forms.CheckBox
#Region "Windows Form Designer generated code"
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
        Me.usrOptionsState = New RenbeTix.Controls.StatePicker
        Me.lblOptionsState = New System.Windows.Forms.Label
        Me.chkNoSS = New System.Windows.Forms.CheckBox
        Me.grpOverpayment = New System.Windows.Forms.GroupBox
        Me.rdoRefund = New System.Windows.Forms.RadioButton
        Me.rdoNextReturn = New System.Windows.Forms.RadioButton
        Me.lblOptionsFinalDate = New System.Windows.Forms.Label
        Me.chkOptionsClosed = New System.Windows.Forms.CheckBox
        Me.dtpOptionsFinalDate = New RenbeTix.Controls.DatePicker
        Me.tbs = New System.Windows.Forms.TabControl
        Me.tabOptions = New System.Windows.Forms.TabPage
        Me.chkPrintPreparer = New System.Windows.Forms.CheckBox
        Me.chkPrintDesignee = New System.Windows.Forms.CheckBox
        Me.tabAdjustments = New System.Windows.Forms.TabPage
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
        Me.tabVoucher = New System.Windows.Forms.TabPage
        Me.chkVoucherAmount = New System.Windows.Forms.CheckBox
        Me.chkVoucherFillin = New System.Windows.Forms.CheckBox
        Me.chkVoucher = New System.Windows.Forms.CheckBox
        Me.grpOverpayment.SuspendLayout()
        Me.tbs.SuspendLayout()
        Me.tabOptions.SuspendLayout()
        Me.tabAdjustments.SuspendLayout()
        Me.tabVoucher.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(336, 268)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 3
        Me.btnHelp.Text = "Help"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(232, 268)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(128, 268)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 1
        Me.btnOK.Text = "OK"
        '
        'usrOptionsState
        '
        Me.usrOptionsState.Location = New System.Drawing.Point(256, 92)
        Me.usrOptionsState.Name = "usrOptionsState"
        Me.usrOptionsState.Size = New System.Drawing.Size(56, 24)
        Me.usrOptionsState.Style = RenbeTix.Support.cEnumB.StateSet.Low48
        Me.usrOptionsState.TabIndex = 3
        '
        'lblOptionsState
        '
        Me.lblOptionsState.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblOptionsState.Location = New System.Drawing.Point(28, 96)
        Me.lblOptionsState.Name = "lblOptionsState"
        Me.lblOptionsState.Size = New System.Drawing.Size(224, 16)
        Me.lblOptionsState.TabIndex = 2
        Me.lblOptionsState.Text = "State Where You Made Your Deposits:"
        '
        'chkNoSS
        '
        Me.chkNoSS.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkNoSS.Location = New System.Drawing.Point(28, 72)
        Me.chkNoSS.Name = "chkNoSS"
        Me.chkNoSS.Size = New System.Drawing.Size(316, 16)
        Me.chkNoSS.TabIndex = 1
        Me.chkNoSS.Text = "Wages are not subject to social secuirty/Medicare tax."
        '
        'grpOverpayment
        '
        Me.grpOverpayment.Controls.Add(Me.rdoRefund)
        Me.grpOverpayment.Controls.Add(Me.rdoNextReturn)
        Me.grpOverpayment.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpOverpayment.Location = New System.Drawing.Point(16, 16)
        Me.grpOverpayment.Name = "grpOverpayment"
        Me.grpOverpayment.Size = New System.Drawing.Size(356, 48)
        Me.grpOverpayment.TabIndex = 0
        Me.grpOverpayment.TabStop = False
        Me.grpOverpayment.Text = "Overpayment Option"
        '
        'rdoRefund
        '
        Me.rdoRefund.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoRefund.Location = New System.Drawing.Point(152, 20)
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
        'lblOptionsFinalDate
        '
        Me.lblOptionsFinalDate.Enabled = False
        Me.lblOptionsFinalDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblOptionsFinalDate.Location = New System.Drawing.Point(196, 120)
        Me.lblOptionsFinalDate.Name = "lblOptionsFinalDate"
        Me.lblOptionsFinalDate.Size = New System.Drawing.Size(56, 16)
        Me.lblOptionsFinalDate.TabIndex = 5
        Me.lblOptionsFinalDate.Text = "Final Date:"
        '
        'chkOptionsClosed
        '
        Me.chkOptionsClosed.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkOptionsClosed.Location = New System.Drawing.Point(28, 120)
        Me.chkOptionsClosed.Name = "chkOptionsClosed"
        Me.chkOptionsClosed.Size = New System.Drawing.Size(156, 16)
        Me.chkOptionsClosed.TabIndex = 4
        Me.chkOptionsClosed.Text = "Your business has closed."
        '
        'dtpOptionsFinalDate
        '
        Me.dtpOptionsFinalDate.Enabled = False
        Me.dtpOptionsFinalDate.Location = New System.Drawing.Point(256, 116)
        Me.dtpOptionsFinalDate.Name = "dtpOptionsFinalDate"
        Me.dtpOptionsFinalDate.Size = New System.Drawing.Size(116, 20)
        Me.dtpOptionsFinalDate.TabIndex = 6
        Me.dtpOptionsFinalDate.Value = New Date(1753, 1, 1, 0, 0, 0, 0)
        '
        'tbs
        '
        Me.tbs.Controls.Add(Me.tabOptions)
        Me.tbs.Controls.Add(Me.tabAdjustments)
        Me.tbs.Controls.Add(Me.tabVoucher)
        Me.tbs.Location = New System.Drawing.Point(20, 20)
        Me.tbs.Name = "tbs"
        Me.tbs.SelectedIndex = 0
        Me.tbs.Size = New System.Drawing.Size(412, 236)
        Me.tbs.TabIndex = 0
        '
        'tabOptions
        '
        Me.tabOptions.Controls.Add(Me.chkPrintPreparer)
        Me.tabOptions.Controls.Add(Me.chkPrintDesignee)
        Me.tabOptions.Controls.Add(Me.grpOverpayment)
        Me.tabOptions.Controls.Add(Me.usrOptionsState)
        Me.tabOptions.Controls.Add(Me.lblOptionsState)
        Me.tabOptions.Controls.Add(Me.chkNoSS)
        Me.tabOptions.Controls.Add(Me.lblOptionsFinalDate)
        Me.tabOptions.Controls.Add(Me.chkOptionsClosed)
        Me.tabOptions.Controls.Add(Me.dtpOptionsFinalDate)
        Me.tabOptions.Location = New System.Drawing.Point(4, 22)
        Me.tabOptions.Name = "tabOptions"
        Me.tabOptions.Size = New System.Drawing.Size(404, 210)
        Me.tabOptions.TabIndex = 0
        Me.tabOptions.Text = "Options"
        '
        'chkPrintPreparer
        '
        Me.chkPrintPreparer.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkPrintPreparer.Location = New System.Drawing.Point(28, 168)
        Me.chkPrintPreparer.Name = "chkPrintPreparer"
        Me.chkPrintPreparer.Size = New System.Drawing.Size(340, 16)
        Me.chkPrintPreparer.TabIndex = 8
        Me.chkPrintPreparer.Text = "Print paid preparer data."
        '
        'chkPrintDesignee
        '
        Me.chkPrintDesignee.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkPrintDesignee.Location = New System.Drawing.Point(28, 144)
        Me.chkPrintDesignee.Name = "chkPrintDesignee"
        Me.chkPrintDesignee.Size = New System.Drawing.Size(340, 16)
        Me.chkPrintDesignee.TabIndex = 7
        Me.chkPrintDesignee.Text = "Print third-party designee data."
        '
        'tabAdjustments
        '
        Me.tabAdjustments.Controls.Add(Me.dtpAdjustSpecialSSMed)
        Me.tabAdjustments.Controls.Add(Me.lblAdjustSpecialSSMed)
        Me.tabAdjustments.Controls.Add(Me.txtAdjustSpecialSSMed)
        Me.tabAdjustments.Controls.Add(Me.dtpAdjustSpecialIncomeTax)
        Me.tabAdjustments.Controls.Add(Me.lblAdjustSpecialIncomeTax)
        Me.tabAdjustments.Controls.Add(Me.txtAdjustSpecialIncomeTax)
        Me.tabAdjustments.Controls.Add(Me.dtpAdjustSSMed)
        Me.tabAdjustments.Controls.Add(Me.lblAdjustSSMed)
        Me.tabAdjustments.Controls.Add(Me.txtAdjustSSMed)
        Me.tabAdjustments.Controls.Add(Me.dtpAdjustWithholding)
        Me.tabAdjustments.Controls.Add(Me.lblAdjustWithholding)
        Me.tabAdjustments.Controls.Add(Me.txtAdjustWithholding)
        Me.tabAdjustments.Location = New System.Drawing.Point(4, 22)
        Me.tabAdjustments.Name = "tabAdjustments"
        Me.tabAdjustments.Size = New System.Drawing.Size(404, 210)
        Me.tabAdjustments.TabIndex = 1
        Me.tabAdjustments.Text = "Adjustments"
        '
        'dtpAdjustSpecialSSMed
        '
        Me.dtpAdjustSpecialSSMed.Location = New System.Drawing.Point(276, 104)
        Me.dtpAdjustSpecialSSMed.Name = "dtpAdjustSpecialSSMed"
        Me.dtpAdjustSpecialSSMed.Size = New System.Drawing.Size(116, 20)
        Me.dtpAdjustSpecialSSMed.TabIndex = 11
        Me.dtpAdjustSpecialSSMed.Value = New Date(2004, 11, 11, 0, 0, 0, 0)
        '
        'lblAdjustSpecialSSMed
        '
        Me.lblAdjustSpecialSSMed.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblAdjustSpecialSSMed.Location = New System.Drawing.Point(16, 108)
        Me.lblAdjustSpecialSSMed.Name = "lblAdjustSpecialSSMed"
        Me.lblAdjustSpecialSSMed.Size = New System.Drawing.Size(184, 16)
        Me.lblAdjustSpecialSSMed.TabIndex = 9
        Me.lblAdjustSpecialSSMed.Text = "Line 6e. Special Social Security/Med:"
        '
        'txtAdjustSpecialSSMed
        '
        Me.txtAdjustSpecialSSMed.Location = New System.Drawing.Point(204, 104)
        Me.txtAdjustSpecialSSMed.Name = "txtAdjustSpecialSSMed"
        Me.txtAdjustSpecialSSMed.Size = New System.Drawing.Size(64, 20)
        Me.txtAdjustSpecialSSMed.TabIndex = 10
        Me.txtAdjustSpecialSSMed.Text = ""
        '
        'dtpAdjustSpecialIncomeTax
        '
        Me.dtpAdjustSpecialIncomeTax.Location = New System.Drawing.Point(276, 76)
        Me.dtpAdjustSpecialIncomeTax.Name = "dtpAdjustSpecialIncomeTax"
        Me.dtpAdjustSpecialIncomeTax.Size = New System.Drawing.Size(116, 20)
        Me.dtpAdjustSpecialIncomeTax.TabIndex = 8
        Me.dtpAdjustSpecialIncomeTax.Value = New Date(2004, 11, 11, 0, 0, 0, 0)
        '
        'lblAdjustSpecialIncomeTax
        '
        Me.lblAdjustSpecialIncomeTax.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblAdjustSpecialIncomeTax.Location = New System.Drawing.Point(16, 80)
        Me.lblAdjustSpecialIncomeTax.Name = "lblAdjustSpecialIncomeTax"
        Me.lblAdjustSpecialIncomeTax.Size = New System.Drawing.Size(184, 16)
        Me.lblAdjustSpecialIncomeTax.TabIndex = 6
        Me.lblAdjustSpecialIncomeTax.Text = "Line 6d. Special Income Tax:"
        '
        'txtAdjustSpecialIncomeTax
        '
        Me.txtAdjustSpecialIncomeTax.Location = New System.Drawing.Point(204, 76)
        Me.txtAdjustSpecialIncomeTax.Name = "txtAdjustSpecialIncomeTax"
        Me.txtAdjustSpecialIncomeTax.Size = New System.Drawing.Size(64, 20)
        Me.txtAdjustSpecialIncomeTax.TabIndex = 7
        Me.txtAdjustSpecialIncomeTax.Text = ""
        '
        'dtpAdjustSSMed
        '
        Me.dtpAdjustSSMed.Location = New System.Drawing.Point(276, 48)
        Me.dtpAdjustSSMed.Name = "dtpAdjustSSMed"
        Me.dtpAdjustSSMed.Size = New System.Drawing.Size(116, 20)
        Me.dtpAdjustSSMed.TabIndex = 5
        Me.dtpAdjustSSMed.Value = New Date(2004, 11, 11, 0, 0, 0, 0)
        '
        'lblAdjustSSMed
        '
        Me.lblAdjustSSMed.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblAdjustSSMed.Location = New System.Drawing.Point(16, 52)
        Me.lblAdjustSSMed.Name = "lblAdjustSSMed"
        Me.lblAdjustSSMed.Size = New System.Drawing.Size(184, 16)
        Me.lblAdjustSSMed.TabIndex = 3
        Me.lblAdjustSSMed.Text = "Line 6c. Social Security and Med:"
        '
        'txtAdjustSSMed
        '
        Me.txtAdjustSSMed.Location = New System.Drawing.Point(204, 48)
        Me.txtAdjustSSMed.Name = "txtAdjustSSMed"
        Me.txtAdjustSSMed.Size = New System.Drawing.Size(64, 20)
        Me.txtAdjustSSMed.TabIndex = 4
        Me.txtAdjustSSMed.Text = ""
        '
        'dtpAdjustWithholding
        '
        Me.dtpAdjustWithholding.Location = New System.Drawing.Point(276, 20)
        Me.dtpAdjustWithholding.Name = "dtpAdjustWithholding"
        Me.dtpAdjustWithholding.Size = New System.Drawing.Size(116, 20)
        Me.dtpAdjustWithholding.TabIndex = 2
        Me.dtpAdjustWithholding.Value = New Date(2004, 11, 11, 0, 0, 0, 0)
        '
        'lblAdjustWithholding
        '
        Me.lblAdjustWithholding.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblAdjustWithholding.Location = New System.Drawing.Point(16, 24)
        Me.lblAdjustWithholding.Name = "lblAdjustWithholding"
        Me.lblAdjustWithholding.Size = New System.Drawing.Size(184, 16)
        Me.lblAdjustWithholding.TabIndex = 0
        Me.lblAdjustWithholding.Text = "Line 6b. Income tax withholding:"
        '
        'txtAdjustWithholding
        '
        Me.txtAdjustWithholding.Location = New System.Drawing.Point(204, 20)
        Me.txtAdjustWithholding.Name = "txtAdjustWithholding"
        Me.txtAdjustWithholding.Size = New System.Drawing.Size(64, 20)
        Me.txtAdjustWithholding.TabIndex = 1
        Me.txtAdjustWithholding.Text = ""
        '
        'tabVoucher
        '
        Me.tabVoucher.Controls.Add(Me.chkVoucherAmount)
        Me.tabVoucher.Controls.Add(Me.chkVoucherFillin)
        Me.tabVoucher.Controls.Add(Me.chkVoucher)
        Me.tabVoucher.Location = New System.Drawing.Point(4, 22)
        Me.tabVoucher.Name = "tabVoucher"
        Me.tabVoucher.Size = New System.Drawing.Size(404, 210)
        Me.tabVoucher.TabIndex = 2
        Me.tabVoucher.Text = "Voucher"
        '
        'chkVoucherAmount
        '
        Me.chkVoucherAmount.Enabled = False
        Me.chkVoucherAmount.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkVoucherAmount.Location = New System.Drawing.Point(64, 76)
        Me.chkVoucherAmount.Name = "chkVoucherAmount"
        Me.chkVoucherAmount.Size = New System.Drawing.Size(296, 16)
        Me.chkVoucherAmount.TabIndex = 5
        Me.chkVoucherAmount.Text = "Include the balance due as the amount on the voucher."
        '
        'chkVoucherFillin
        '
        Me.chkVoucherFillin.Enabled = False
        Me.chkVoucherFillin.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkVoucherFillin.Location = New System.Drawing.Point(44, 52)
        Me.chkVoucherFillin.Name = "chkVoucherFillin"
        Me.chkVoucherFillin.Size = New System.Drawing.Size(316, 16)
        Me.chkVoucherFillin.TabIndex = 4
        Me.chkVoucherFillin.Text = "Fill-in the data on the voucher."
        '
        'chkVoucher
        '
        Me.chkVoucher.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkVoucher.Location = New System.Drawing.Point(24, 28)
        Me.chkVoucher.Name = "chkVoucher"
        Me.chkVoucher.Size = New System.Drawing.Size(336, 16)
        Me.chkVoucher.TabIndex = 3
        Me.chkVoucher.Text = "Include Form 944-V payment voucher."
        '
        'frmRpTX_Form944_Setup
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(450, 308)
        Me.Controls.Add(Me.tbs)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmRpTX_Form944_Setup"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Form 944 Setup"
        Me.grpOverpayment.ResumeLayout(False)
        Me.tbs.ResumeLayout(False)
        Me.tabOptions.ResumeLayout(False)
        Me.tabAdjustments.ResumeLayout(False)
        Me.tabVoucher.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
