Partial Class frmRpTX_Form940_Setup
  Inherits System.Windows.Forms.Form

  Friend WithEvents pnlQC As System.Windows.Forms.Panel
  Friend WithEvents txtStateId As System.Windows.Forms.TextBox
  Friend WithEvents lblStateId As System.Windows.Forms.Label
  Friend WithEvents grp940EZ As System.Windows.Forms.GroupBox
  Friend WithEvents grp940 As System.Windows.Forms.GroupBox
  Friend WithEvents rdoNextReturn As System.Windows.Forms.RadioButton
  Friend WithEvents rdoRefund As System.Windows.Forms.RadioButton
  Friend WithEvents grpOverpayment As System.Windows.Forms.GroupBox
  Friend WithEvents rdoQCNo As System.Windows.Forms.RadioButton
  Friend WithEvents chkHeading As System.Windows.Forms.CheckBox
  Friend WithEvents lblQC As System.Windows.Forms.Label
  Friend WithEvents rdoQCYes As System.Windows.Forms.RadioButton
  Friend WithEvents pnlQB As System.Windows.Forms.Panel
  Friend WithEvents rdoQBNo As System.Windows.Forms.RadioButton
  Friend WithEvents lblQB As System.Windows.Forms.Label
  Friend WithEvents rdoQBYes As System.Windows.Forms.RadioButton
  Friend WithEvents pnlQA As System.Windows.Forms.Panel
  Friend WithEvents tabOther As System.Windows.Forms.TabPage
  Friend WithEvents lblName As System.Windows.Forms.Label
  Friend WithEvents btnHelp As System.Windows.Forms.Button
  Friend WithEvents rdoQANo As System.Windows.Forms.RadioButton
  Friend WithEvents txtName As System.Windows.Forms.TextBox
  Friend WithEvents lblQA As System.Windows.Forms.Label
  Friend WithEvents rdoQAYes As System.Windows.Forms.RadioButton
  Friend WithEvents pnlQD As System.Windows.Forms.Panel
  Friend WithEvents rdoQDNo As System.Windows.Forms.RadioButton
  Friend WithEvents lblQD As System.Windows.Forms.Label
  Friend WithEvents tabExplanation As System.Windows.Forms.TabPage
  Friend WithEvents lblPIN As System.Windows.Forms.Label
  Friend WithEvents tbs As System.Windows.Forms.TabControl
  Friend WithEvents rdoQDYes As System.Windows.Forms.RadioButton
  Friend WithEvents chkVoucherAmount As System.Windows.Forms.CheckBox
  Friend WithEvents chkAmended As System.Windows.Forms.CheckBox
  Friend WithEvents btnCancel As System.Windows.Forms.Button
  Friend WithEvents txtPIN As System.Windows.Forms.TextBox
  Friend WithEvents chkNoFuture As System.Windows.Forms.CheckBox
  Friend WithEvents btnOK As System.Windows.Forms.Button
  Friend WithEvents cboState As System.Windows.Forms.ComboBox
  Friend WithEvents lblExplain As System.Windows.Forms.Label
  Friend WithEvents txtExplain As System.Windows.Forms.TextBox
  Friend WithEvents chkUseCommonDesignee As System.Windows.Forms.CheckBox
  Friend WithEvents chkPrintDesignee As System.Windows.Forms.CheckBox
  Friend WithEvents chkVoucher As System.Windows.Forms.CheckBox
  Friend WithEvents tab3Party As System.Windows.Forms.TabPage
  Friend WithEvents lblState As System.Windows.Forms.Label
  Friend WithEvents chkAdvanced As System.Windows.Forms.CheckBox
  Friend WithEvents chkVoucherFillin As System.Windows.Forms.CheckBox
  Friend WithEvents txtPhone As System.Windows.Forms.TextBox
  Friend WithEvents lblPhone As System.Windows.Forms.Label
  Friend WithEvents tabPrint As System.Windows.Forms.TabPage

  'Form overrides dispose to clean up the component list.
  Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
    If disposing Then
      If Not (components Is Nothing) Then
        components.Dispose()
      End If
    End If
    MyBase.Dispose(disposing)
  End Sub

  'Required by the Windows Form Designer
  Private components As System.ComponentModel.IContainer

  'NOTE: The following procedure is required by the Windows Form Designer
  'It can be modified using the Windows Form Designer.  
  'Do not modify it using the code editor.
  <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
    Me.btnOK = New System.Windows.Forms.Button
    Me.btnCancel = New System.Windows.Forms.Button
    Me.btnHelp = New System.Windows.Forms.Button
    Me.tbs = New System.Windows.Forms.TabControl
    Me.tabPrint = New System.Windows.Forms.TabPage
    Me.chkHeading = New System.Windows.Forms.CheckBox
    Me.chkVoucherAmount = New System.Windows.Forms.CheckBox
    Me.chkVoucherFillin = New System.Windows.Forms.CheckBox
    Me.chkVoucher = New System.Windows.Forms.CheckBox
    Me.tab3Party = New System.Windows.Forms.TabPage
    Me.lblName = New System.Windows.Forms.Label
    Me.txtPIN = New System.Windows.Forms.TextBox
    Me.txtPhone = New System.Windows.Forms.TextBox
    Me.lblPhone = New System.Windows.Forms.Label
    Me.txtName = New System.Windows.Forms.TextBox
    Me.chkPrintDesignee = New System.Windows.Forms.CheckBox
    Me.chkUseCommonDesignee = New System.Windows.Forms.CheckBox
    Me.lblPIN = New System.Windows.Forms.Label
    Me.tabExplanation = New System.Windows.Forms.TabPage
    Me.lblExplain = New System.Windows.Forms.Label
    Me.txtExplain = New System.Windows.Forms.TextBox
    Me.tabOther = New System.Windows.Forms.TabPage
    Me.chkAmended = New System.Windows.Forms.CheckBox
    Me.chkNoFuture = New System.Windows.Forms.CheckBox
    Me.chkAdvanced = New System.Windows.Forms.CheckBox
    Me.grpOverpayment = New System.Windows.Forms.GroupBox
    Me.rdoRefund = New System.Windows.Forms.RadioButton
    Me.rdoNextReturn = New System.Windows.Forms.RadioButton
    Me.grp940 = New System.Windows.Forms.GroupBox
    Me.pnlQD = New System.Windows.Forms.Panel
    Me.rdoQDNo = New System.Windows.Forms.RadioButton
    Me.lblQD = New System.Windows.Forms.Label
    Me.rdoQDYes = New System.Windows.Forms.RadioButton
    Me.pnlQC = New System.Windows.Forms.Panel
    Me.rdoQCNo = New System.Windows.Forms.RadioButton
    Me.lblQC = New System.Windows.Forms.Label
    Me.rdoQCYes = New System.Windows.Forms.RadioButton
    Me.pnlQB = New System.Windows.Forms.Panel
    Me.rdoQBNo = New System.Windows.Forms.RadioButton
    Me.lblQB = New System.Windows.Forms.Label
    Me.rdoQBYes = New System.Windows.Forms.RadioButton
    Me.pnlQA = New System.Windows.Forms.Panel
    Me.rdoQANo = New System.Windows.Forms.RadioButton
    Me.lblQA = New System.Windows.Forms.Label
    Me.rdoQAYes = New System.Windows.Forms.RadioButton
    Me.grp940EZ = New System.Windows.Forms.GroupBox
    Me.txtStateId = New System.Windows.Forms.TextBox
    Me.lblStateId = New System.Windows.Forms.Label
    Me.cboState = New System.Windows.Forms.ComboBox
    Me.lblState = New System.Windows.Forms.Label
    Me.tbs.SuspendLayout()
    Me.tabPrint.SuspendLayout()
    Me.tab3Party.SuspendLayout()
    Me.tabExplanation.SuspendLayout()
    Me.tabOther.SuspendLayout()
    Me.grpOverpayment.SuspendLayout()
    Me.grp940.SuspendLayout()
    Me.pnlQD.SuspendLayout()
    Me.pnlQC.SuspendLayout()
    Me.pnlQB.SuspendLayout()
    Me.pnlQA.SuspendLayout()
    Me.grp940EZ.SuspendLayout()
    Me.SuspendLayout()
    '
    'btnOK
    '
    Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnOK.Location = New System.Drawing.Point(440, 24)
    Me.btnOK.Name = "btnOK"
    Me.btnOK.Size = New System.Drawing.Size(96, 24)
    Me.btnOK.TabIndex = 4
    Me.btnOK.Text = "OK"
    '
    'btnCancel
    '
    Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnCancel.Location = New System.Drawing.Point(440, 88)
    Me.btnCancel.Name = "btnCancel"
    Me.btnCancel.Size = New System.Drawing.Size(96, 24)
    Me.btnCancel.TabIndex = 6
    Me.btnCancel.Text = "Cancel"
    '
    'btnHelp
    '
    Me.btnHelp.CausesValidation = False
    Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnHelp.Location = New System.Drawing.Point(440, 120)
    Me.btnHelp.Name = "btnHelp"
    Me.btnHelp.Size = New System.Drawing.Size(96, 24)
    Me.btnHelp.TabIndex = 7
    Me.btnHelp.Text = "Help"
    '
    'tbs
    '
    Me.tbs.Controls.Add(Me.tabPrint)
    Me.tbs.Controls.Add(Me.tab3Party)
    Me.tbs.Controls.Add(Me.tabExplanation)
    Me.tbs.Controls.Add(Me.tabOther)
    Me.tbs.Location = New System.Drawing.Point(16, 200)
    Me.tbs.Name = "tbs"
    Me.tbs.SelectedIndex = 0
    Me.tbs.Size = New System.Drawing.Size(404, 204)
    Me.tbs.TabIndex = 3
    Me.tbs.Visible = False
    '
    'tabPrint
    '
    Me.tabPrint.Controls.Add(Me.chkHeading)
    Me.tabPrint.Controls.Add(Me.chkVoucherAmount)
    Me.tabPrint.Controls.Add(Me.chkVoucherFillin)
    Me.tabPrint.Controls.Add(Me.chkVoucher)
    Me.tabPrint.Location = New System.Drawing.Point(4, 22)
    Me.tabPrint.Name = "tabPrint"
    Me.tabPrint.Size = New System.Drawing.Size(396, 178)
    Me.tabPrint.TabIndex = 0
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
    'chkVoucherAmount
    '
    Me.chkVoucherAmount.Enabled = False
    Me.chkVoucherAmount.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.chkVoucherAmount.Location = New System.Drawing.Point(72, 92)
    Me.chkVoucherAmount.Name = "chkVoucherAmount"
    Me.chkVoucherAmount.Size = New System.Drawing.Size(296, 16)
    Me.chkVoucherAmount.TabIndex = 3
    Me.chkVoucherAmount.Text = "Include the balance due as the amount on the voucher."
    '
    'chkVoucherFillin
    '
    Me.chkVoucherFillin.Enabled = False
    Me.chkVoucherFillin.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.chkVoucherFillin.Location = New System.Drawing.Point(52, 72)
    Me.chkVoucherFillin.Name = "chkVoucherFillin"
    Me.chkVoucherFillin.Size = New System.Drawing.Size(316, 16)
    Me.chkVoucherFillin.TabIndex = 2
    Me.chkVoucherFillin.Text = "Fill-in the data on the voucher."
    '
    'chkVoucher
    '
    Me.chkVoucher.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.chkVoucher.Location = New System.Drawing.Point(32, 52)
    Me.chkVoucher.Name = "chkVoucher"
    Me.chkVoucher.Size = New System.Drawing.Size(336, 16)
    Me.chkVoucher.TabIndex = 1
    Me.chkVoucher.Text = "Include Form 940-V payment voucher."
    '
    'tab3Party
    '
    Me.tab3Party.Controls.Add(Me.lblName)
    Me.tab3Party.Controls.Add(Me.txtPIN)
    Me.tab3Party.Controls.Add(Me.txtPhone)
    Me.tab3Party.Controls.Add(Me.lblPhone)
    Me.tab3Party.Controls.Add(Me.txtName)
    Me.tab3Party.Controls.Add(Me.chkPrintDesignee)
    Me.tab3Party.Controls.Add(Me.chkUseCommonDesignee)
    Me.tab3Party.Controls.Add(Me.lblPIN)
    Me.tab3Party.Location = New System.Drawing.Point(4, 22)
    Me.tab3Party.Name = "tab3Party"
    Me.tab3Party.Size = New System.Drawing.Size(396, 178)
    Me.tab3Party.TabIndex = 1
    Me.tab3Party.Text = "Third Party Designee"
    '
    'lblName
    '
    Me.lblName.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblName.Location = New System.Drawing.Point(20, 50)
    Me.lblName.Name = "lblName"
    Me.lblName.Size = New System.Drawing.Size(104, 16)
    Me.lblName.TabIndex = 2
    Me.lblName.Text = "Designee's Name:"
    '
    'txtPIN
    '
    Me.txtPIN.Location = New System.Drawing.Point(132, 96)
    Me.txtPIN.MaxLength = 5
    Me.txtPIN.Name = "txtPIN"
    Me.txtPIN.Size = New System.Drawing.Size(80, 20)
    Me.txtPIN.TabIndex = 7
    Me.txtPIN.Text = ""
    '
    'txtPhone
    '
    Me.txtPhone.Location = New System.Drawing.Point(132, 72)
    Me.txtPhone.MaxLength = 30
    Me.txtPhone.Name = "txtPhone"
    Me.txtPhone.Size = New System.Drawing.Size(136, 20)
    Me.txtPhone.TabIndex = 5
    Me.txtPhone.Text = ""
    '
    'lblPhone
    '
    Me.lblPhone.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblPhone.Location = New System.Drawing.Point(20, 74)
    Me.lblPhone.Name = "lblPhone"
    Me.lblPhone.Size = New System.Drawing.Size(104, 16)
    Me.lblPhone.TabIndex = 4
    Me.lblPhone.Text = "Phone Number:"
    '
    'txtName
    '
    Me.txtName.Location = New System.Drawing.Point(132, 48)
    Me.txtName.MaxLength = 50
    Me.txtName.Name = "txtName"
    Me.txtName.Size = New System.Drawing.Size(220, 20)
    Me.txtName.TabIndex = 3
    Me.txtName.Text = ""
    '
    'chkPrintDesignee
    '
    Me.chkPrintDesignee.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.chkPrintDesignee.Location = New System.Drawing.Point(20, 20)
    Me.chkPrintDesignee.Name = "chkPrintDesignee"
    Me.chkPrintDesignee.Size = New System.Drawing.Size(144, 16)
    Me.chkPrintDesignee.TabIndex = 0
    Me.chkPrintDesignee.Text = "Print 3rd party designee."
    '
    'chkUseCommonDesignee
    '
    Me.chkUseCommonDesignee.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.chkUseCommonDesignee.Location = New System.Drawing.Point(176, 20)
    Me.chkUseCommonDesignee.Name = "chkUseCommonDesignee"
    Me.chkUseCommonDesignee.Size = New System.Drawing.Size(208, 16)
    Me.chkUseCommonDesignee.TabIndex = 1
    Me.chkUseCommonDesignee.Text = "Use common 3rd party designee setup."
    '
    'lblPIN
    '
    Me.lblPIN.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblPIN.Location = New System.Drawing.Point(20, 98)
    Me.lblPIN.Name = "lblPIN"
    Me.lblPIN.Size = New System.Drawing.Size(104, 16)
    Me.lblPIN.TabIndex = 6
    Me.lblPIN.Text = "Personal Id No (PIN):"
    '
    'tabExplanation
    '
    Me.tabExplanation.Controls.Add(Me.lblExplain)
    Me.tabExplanation.Controls.Add(Me.txtExplain)
    Me.tabExplanation.Location = New System.Drawing.Point(4, 22)
    Me.tabExplanation.Name = "tabExplanation"
    Me.tabExplanation.Size = New System.Drawing.Size(396, 178)
    Me.tabExplanation.TabIndex = 2
    Me.tabExplanation.Text = "Exempt Explanation"
    '
    'lblExplain
    '
    Me.lblExplain.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblExplain.Location = New System.Drawing.Point(24, 20)
    Me.lblExplain.Name = "lblExplain"
    Me.lblExplain.Size = New System.Drawing.Size(356, 16)
    Me.lblExplain.TabIndex = 0
    Me.lblExplain.Text = "Enter any explanation of exempt payments for Part I, line 2:"
    '
    'txtExplain
    '
    Me.txtExplain.Location = New System.Drawing.Point(20, 36)
    Me.txtExplain.Multiline = True
    Me.txtExplain.Name = "txtExplain"
    Me.txtExplain.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
    Me.txtExplain.Size = New System.Drawing.Size(356, 124)
    Me.txtExplain.TabIndex = 1
    Me.txtExplain.Text = ""
    '
    'tabOther
    '
    Me.tabOther.Controls.Add(Me.chkAmended)
    Me.tabOther.Controls.Add(Me.chkNoFuture)
    Me.tabOther.Location = New System.Drawing.Point(4, 22)
    Me.tabOther.Name = "tabOther"
    Me.tabOther.Size = New System.Drawing.Size(396, 178)
    Me.tabOther.TabIndex = 3
    Me.tabOther.Text = "Other Options"
    '
    'chkAmended
    '
    Me.chkAmended.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.chkAmended.Location = New System.Drawing.Point(52, 60)
    Me.chkAmended.Name = "chkAmended"
    Me.chkAmended.Size = New System.Drawing.Size(304, 16)
    Me.chkAmended.TabIndex = 1
    Me.chkAmended.Text = "This is an amended return."
    '
    'chkNoFuture
    '
    Me.chkNoFuture.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.chkNoFuture.Location = New System.Drawing.Point(52, 32)
    Me.chkNoFuture.Name = "chkNoFuture"
    Me.chkNoFuture.Size = New System.Drawing.Size(304, 16)
    Me.chkNoFuture.TabIndex = 0
    Me.chkNoFuture.Text = "You do not have to file returns in the future."
    '
    'chkAdvanced
    '
    Me.chkAdvanced.Appearance = System.Windows.Forms.Appearance.Button
    Me.chkAdvanced.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.chkAdvanced.Location = New System.Drawing.Point(440, 56)
    Me.chkAdvanced.Name = "chkAdvanced"
    Me.chkAdvanced.Size = New System.Drawing.Size(96, 24)
    Me.chkAdvanced.TabIndex = 5
    Me.chkAdvanced.Text = "Advanced >>"
    Me.chkAdvanced.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'grpOverpayment
    '
    Me.grpOverpayment.Controls.Add(Me.rdoRefund)
    Me.grpOverpayment.Controls.Add(Me.rdoNextReturn)
    Me.grpOverpayment.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.grpOverpayment.Location = New System.Drawing.Point(20, 140)
    Me.grpOverpayment.Name = "grpOverpayment"
    Me.grpOverpayment.Size = New System.Drawing.Size(400, 48)
    Me.grpOverpayment.TabIndex = 2
    Me.grpOverpayment.TabStop = False
    Me.grpOverpayment.Text = "Overpayment Option"
    '
    'rdoRefund
    '
    Me.rdoRefund.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.rdoRefund.Location = New System.Drawing.Point(240, 20)
    Me.rdoRefund.Name = "rdoRefund"
    Me.rdoRefund.Size = New System.Drawing.Size(116, 16)
    Me.rdoRefund.TabIndex = 1
    Me.rdoRefund.Text = "Refund"
    '
    'rdoNextReturn
    '
    Me.rdoNextReturn.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.rdoNextReturn.Location = New System.Drawing.Point(72, 20)
    Me.rdoNextReturn.Name = "rdoNextReturn"
    Me.rdoNextReturn.Size = New System.Drawing.Size(132, 16)
    Me.rdoNextReturn.TabIndex = 0
    Me.rdoNextReturn.Text = "Apply to next return."
    '
    'grp940
    '
    Me.grp940.Controls.Add(Me.pnlQD)
    Me.grp940.Controls.Add(Me.pnlQC)
    Me.grp940.Controls.Add(Me.pnlQB)
    Me.grp940.Controls.Add(Me.pnlQA)
    Me.grp940.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.grp940.Location = New System.Drawing.Point(20, 20)
    Me.grp940.Name = "grp940"
    Me.grp940.Size = New System.Drawing.Size(400, 116)
    Me.grp940.TabIndex = 0
    Me.grp940.TabStop = False
    Me.grp940.Text = "FUTA Form Selection"
    Me.grp940.Visible = False
    '
    'pnlQD
    '
    Me.pnlQD.Controls.Add(Me.rdoQDNo)
    Me.pnlQD.Controls.Add(Me.lblQD)
    Me.pnlQD.Controls.Add(Me.rdoQDYes)
    Me.pnlQD.Location = New System.Drawing.Point(12, 92)
    Me.pnlQD.Name = "pnlQD"
    Me.pnlQD.Size = New System.Drawing.Size(376, 20)
    Me.pnlQD.TabIndex = 6
    '
    'rdoQDNo
    '
    Me.rdoQDNo.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.rdoQDNo.Location = New System.Drawing.Point(332, 0)
    Me.rdoQDNo.Name = "rdoQDNo"
    Me.rdoQDNo.Size = New System.Drawing.Size(40, 16)
    Me.rdoQDNo.TabIndex = 2
    Me.rdoQDNo.Text = "No"
    '
    'lblQD
    '
    Me.lblQD.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblQD.Location = New System.Drawing.Point(0, 0)
    Me.lblQD.Name = "lblQD"
    Me.lblQD.Size = New System.Drawing.Size(276, 16)
    Me.lblQD.TabIndex = 0
    Me.lblQD.Text = "D. Did you pay all wages in a state other than New York?"
    '
    'rdoQDYes
    '
    Me.rdoQDYes.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.rdoQDYes.Location = New System.Drawing.Point(280, 0)
    Me.rdoQDYes.Name = "rdoQDYes"
    Me.rdoQDYes.Size = New System.Drawing.Size(44, 16)
    Me.rdoQDYes.TabIndex = 1
    Me.rdoQDYes.Text = "Yes"
    '
    'pnlQC
    '
    Me.pnlQC.Controls.Add(Me.rdoQCNo)
    Me.pnlQC.Controls.Add(Me.lblQC)
    Me.pnlQC.Controls.Add(Me.rdoQCYes)
    Me.pnlQC.Enabled = False
    Me.pnlQC.Location = New System.Drawing.Point(12, 68)
    Me.pnlQC.Name = "pnlQC"
    Me.pnlQC.Size = New System.Drawing.Size(376, 20)
    Me.pnlQC.TabIndex = 5
    '
    'rdoQCNo
    '
    Me.rdoQCNo.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.rdoQCNo.Location = New System.Drawing.Point(332, 0)
    Me.rdoQCNo.Name = "rdoQCNo"
    Me.rdoQCNo.Size = New System.Drawing.Size(40, 16)
    Me.rdoQCNo.TabIndex = 2
    Me.rdoQCNo.Text = "No"
    '
    'lblQC
    '
    Me.lblQC.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblQC.Location = New System.Drawing.Point(0, 0)
    Me.lblQC.Name = "lblQC"
    Me.lblQC.Size = New System.Drawing.Size(276, 16)
    Me.lblQC.TabIndex = 0
    Me.lblQC.Text = "C. Were all FUTA wages subject to state UI?"
    '
    'rdoQCYes
    '
    Me.rdoQCYes.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.rdoQCYes.Location = New System.Drawing.Point(280, 0)
    Me.rdoQCYes.Name = "rdoQCYes"
    Me.rdoQCYes.Size = New System.Drawing.Size(44, 16)
    Me.rdoQCYes.TabIndex = 1
    Me.rdoQCYes.Text = "Yes"
    '
    'pnlQB
    '
    Me.pnlQB.Controls.Add(Me.rdoQBNo)
    Me.pnlQB.Controls.Add(Me.lblQB)
    Me.pnlQB.Controls.Add(Me.rdoQBYes)
    Me.pnlQB.Enabled = False
    Me.pnlQB.Location = New System.Drawing.Point(12, 44)
    Me.pnlQB.Name = "pnlQB"
    Me.pnlQB.Size = New System.Drawing.Size(376, 20)
    Me.pnlQB.TabIndex = 4
    '
    'rdoQBNo
    '
    Me.rdoQBNo.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.rdoQBNo.Location = New System.Drawing.Point(332, 0)
    Me.rdoQBNo.Name = "rdoQBNo"
    Me.rdoQBNo.Size = New System.Drawing.Size(40, 16)
    Me.rdoQBNo.TabIndex = 2
    Me.rdoQBNo.Text = "No"
    '
    'lblQB
    '
    Me.lblQB.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblQB.Location = New System.Drawing.Point(0, 0)
    Me.lblQB.Name = "lblQB"
    Me.lblQB.Size = New System.Drawing.Size(276, 16)
    Me.lblQB.TabIndex = 0
    Me.lblQB.Text = "B. Did you pay all state conributions by 01/31/2005?"
    '
    'rdoQBYes
    '
    Me.rdoQBYes.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.rdoQBYes.Location = New System.Drawing.Point(280, 0)
    Me.rdoQBYes.Name = "rdoQBYes"
    Me.rdoQBYes.Size = New System.Drawing.Size(44, 16)
    Me.rdoQBYes.TabIndex = 1
    Me.rdoQBYes.Text = "Yes"
    '
    'pnlQA
    '
    Me.pnlQA.Controls.Add(Me.rdoQANo)
    Me.pnlQA.Controls.Add(Me.lblQA)
    Me.pnlQA.Controls.Add(Me.rdoQAYes)
    Me.pnlQA.Location = New System.Drawing.Point(12, 20)
    Me.pnlQA.Name = "pnlQA"
    Me.pnlQA.Size = New System.Drawing.Size(376, 20)
    Me.pnlQA.TabIndex = 3
    '
    'rdoQANo
    '
    Me.rdoQANo.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.rdoQANo.Location = New System.Drawing.Point(332, 0)
    Me.rdoQANo.Name = "rdoQANo"
    Me.rdoQANo.Size = New System.Drawing.Size(40, 16)
    Me.rdoQANo.TabIndex = 2
    Me.rdoQANo.Text = "No"
    '
    'lblQA
    '
    Me.lblQA.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblQA.Location = New System.Drawing.Point(0, 0)
    Me.lblQA.Name = "lblQA"
    Me.lblQA.Size = New System.Drawing.Size(276, 16)
    Me.lblQA.TabIndex = 0
    Me.lblQA.Text = "A. Did you pay UI contributions to only one state?"
    '
    'rdoQAYes
    '
    Me.rdoQAYes.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.rdoQAYes.Location = New System.Drawing.Point(280, 0)
    Me.rdoQAYes.Name = "rdoQAYes"
    Me.rdoQAYes.Size = New System.Drawing.Size(44, 16)
    Me.rdoQAYes.TabIndex = 1
    Me.rdoQAYes.Text = "Yes"
    '
    'grp940EZ
    '
    Me.grp940EZ.Controls.Add(Me.txtStateId)
    Me.grp940EZ.Controls.Add(Me.lblStateId)
    Me.grp940EZ.Controls.Add(Me.cboState)
    Me.grp940EZ.Controls.Add(Me.lblState)
    Me.grp940EZ.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.grp940EZ.Location = New System.Drawing.Point(444, 164)
    Me.grp940EZ.Name = "grp940EZ"
    Me.grp940EZ.Size = New System.Drawing.Size(400, 112)
    Me.grp940EZ.TabIndex = 1
    Me.grp940EZ.TabStop = False
    Me.grp940EZ.Text = "State Unemployment Fund"
    Me.grp940EZ.Visible = False
    '
    'txtStateId
    '
    Me.txtStateId.Location = New System.Drawing.Point(220, 56)
    Me.txtStateId.Name = "txtStateId"
    Me.txtStateId.ReadOnly = True
    Me.txtStateId.Size = New System.Drawing.Size(148, 20)
    Me.txtStateId.TabIndex = 3
    Me.txtStateId.TabStop = False
    Me.txtStateId.Text = ""
    '
    'lblStateId
    '
    Me.lblStateId.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblStateId.Location = New System.Drawing.Point(32, 60)
    Me.lblStateId.Name = "lblStateId"
    Me.lblStateId.Size = New System.Drawing.Size(184, 16)
    Me.lblStateId.TabIndex = 2
    Me.lblStateId.Text = "State reporting number:"
    '
    'cboState
    '
    Me.cboState.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cboState.Location = New System.Drawing.Point(220, 28)
    Me.cboState.Name = "cboState"
    Me.cboState.Size = New System.Drawing.Size(148, 21)
    Me.cboState.TabIndex = 1
    '
    'lblState
    '
    Me.lblState.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblState.Location = New System.Drawing.Point(32, 32)
    Me.lblState.Name = "lblState"
    Me.lblState.Size = New System.Drawing.Size(184, 16)
    Me.lblState.TabIndex = 0
    Me.lblState.Text = "State where you pay UI contributions:"
    '
    'frmRpTX_Form940_Setup
    '
    Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
    Me.CancelButton = Me.btnCancel
    Me.ClientSize = New System.Drawing.Size(554, 420)
    Me.Controls.Add(Me.grp940EZ)
    Me.Controls.Add(Me.grp940)
    Me.Controls.Add(Me.grpOverpayment)
    Me.Controls.Add(Me.chkAdvanced)
    Me.Controls.Add(Me.tbs)
    Me.Controls.Add(Me.btnHelp)
    Me.Controls.Add(Me.btnCancel)
    Me.Controls.Add(Me.btnOK)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
    Me.Name = "frmRpTX_Form940_Setup"
    Me.ShowInTaskbar = False
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
    Me.tbs.ResumeLayout(False)
    Me.tabPrint.ResumeLayout(False)
    Me.tab3Party.ResumeLayout(False)
    Me.tabExplanation.ResumeLayout(False)
    Me.tabOther.ResumeLayout(False)
    Me.grpOverpayment.ResumeLayout(False)
    Me.grp940.ResumeLayout(False)
    Me.pnlQD.ResumeLayout(False)
    Me.pnlQC.ResumeLayout(False)
    Me.pnlQB.ResumeLayout(False)
    Me.pnlQA.ResumeLayout(False)
    Me.grp940EZ.ResumeLayout(False)
    Me.ResumeLayout(False)

  End Sub

End Class
