Partial Class frmRcTaxMod
  Inherits System.Windows.Forms.Form

  'Form overrides dispose to clean up the component list.
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    If disposing Then
      If Not components Is Nothing Then
        components.Dispose()
      End If
    End If
    MyBase.Dispose(disposing)
  End Sub
  Friend WithEvents btnHelp As System.Windows.Forms.Button
  Friend WithEvents chkAdvanced As System.Windows.Forms.CheckBox
  Friend WithEvents btnCancel As System.Windows.Forms.Button
  Friend WithEvents btnOK As System.Windows.Forms.Button
  Friend WithEvents txtRate As TextBox
  Friend WithEvents lblRate As Label
  Friend WithEvents cboCalculation As ComboBox
  Friend WithEvents lblCalculation As Label
  Friend WithEvents txtTitle As TextBox
  Friend WithEvents lblTitle As Label
  Friend WithEvents grpCutoff As GroupBox
  Friend WithEvents chkCarryForward As CheckBox
  Friend WithEvents txtCutoff As TextBox
  Friend WithEvents lblCutoff As Label
  Friend WithEvents chkCutoff As CheckBox
  Friend WithEvents grpApply As GroupBox
  Friend WithEvents chkAllCutoff As CheckBox
  Friend WithEvents chkAllRate As CheckBox
  Friend WithEvents chkAllCalculation As CheckBox
  Friend WithEvents rdoAll As RadioButton
  Friend WithEvents rdoOne As RadioButton
  Friend WithEvents txtRecipient As TextBox
  Friend WithEvents lblRecipient As Label

  'NOTE: The following procedure is required by the Windows Form Designer
  'It can be modified using the Windows Form Designer.  
  'Do not modify it using the code editor.
  Private components As System.ComponentModel.IContainer
  <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
    Me.btnHelp = New System.Windows.Forms.Button
    Me.chkAdvanced = New System.Windows.Forms.CheckBox
    Me.btnCancel = New System.Windows.Forms.Button
    Me.btnOK = New System.Windows.Forms.Button
    Me.txtRecipient = New System.Windows.Forms.TextBox
    Me.lblRecipient = New System.Windows.Forms.Label
    Me.txtRate = New System.Windows.Forms.TextBox
    Me.lblRate = New System.Windows.Forms.Label
    Me.cboCalculation = New System.Windows.Forms.ComboBox
    Me.lblCalculation = New System.Windows.Forms.Label
    Me.txtTitle = New System.Windows.Forms.TextBox
    Me.lblTitle = New System.Windows.Forms.Label
    Me.grpCutoff = New System.Windows.Forms.GroupBox
    Me.chkCarryForward = New System.Windows.Forms.CheckBox
    Me.txtCutoff = New System.Windows.Forms.TextBox
    Me.lblCutoff = New System.Windows.Forms.Label
    Me.chkCutoff = New System.Windows.Forms.CheckBox
    Me.grpApply = New System.Windows.Forms.GroupBox
    Me.chkAllCutoff = New System.Windows.Forms.CheckBox
    Me.chkAllRate = New System.Windows.Forms.CheckBox
    Me.chkAllCalculation = New System.Windows.Forms.CheckBox
    Me.rdoAll = New System.Windows.Forms.RadioButton
    Me.rdoOne = New System.Windows.Forms.RadioButton
    Me.grpCutoff.SuspendLayout()
    Me.grpApply.SuspendLayout()
    Me.SuspendLayout()
    '
    'btnHelp
    '
    Me.btnHelp.CausesValidation = False
    Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnHelp.Location = New System.Drawing.Point(308, 116)
    Me.btnHelp.Name = "btnHelp"
    Me.btnHelp.Size = New System.Drawing.Size(96, 24)
    Me.btnHelp.TabIndex = 13
    Me.btnHelp.Text = "Help"
    '
    'chkAdvanced
    '
    Me.chkAdvanced.Appearance = System.Windows.Forms.Appearance.Button
    Me.chkAdvanced.CausesValidation = False
    Me.chkAdvanced.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.chkAdvanced.Location = New System.Drawing.Point(308, 84)
    Me.chkAdvanced.Name = "chkAdvanced"
    Me.chkAdvanced.Size = New System.Drawing.Size(96, 24)
    Me.chkAdvanced.TabIndex = 12
    Me.chkAdvanced.Text = "Advanced >>"
    Me.chkAdvanced.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'btnCancel
    '
    Me.btnCancel.CausesValidation = False
    Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnCancel.Location = New System.Drawing.Point(308, 52)
    Me.btnCancel.Name = "btnCancel"
    Me.btnCancel.Size = New System.Drawing.Size(96, 24)
    Me.btnCancel.TabIndex = 11
    Me.btnCancel.Text = "Cancel"
    '
    'btnOK
    '
    Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnOK.Location = New System.Drawing.Point(308, 20)
    Me.btnOK.Name = "btnOK"
    Me.btnOK.Size = New System.Drawing.Size(96, 24)
    Me.btnOK.TabIndex = 10
    Me.btnOK.Text = "OK"
    '
    'txtRecipient
    '
    Me.txtRecipient.Location = New System.Drawing.Point(92, 20)
    Me.txtRecipient.Name = "txtRecipient"
    Me.txtRecipient.ReadOnly = True
    Me.txtRecipient.Size = New System.Drawing.Size(196, 20)
    Me.txtRecipient.TabIndex = 1
    Me.txtRecipient.TabStop = False
    Me.txtRecipient.Text = ""
    '
    'lblRecipient
    '
    Me.lblRecipient.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblRecipient.Location = New System.Drawing.Point(24, 24)
    Me.lblRecipient.Name = "lblRecipient"
    Me.lblRecipient.Size = New System.Drawing.Size(60, 16)
    Me.lblRecipient.TabIndex = 0
    Me.lblRecipient.Text = "Recipient:"
    '
    'txtRate
    '
    Me.txtRate.Location = New System.Drawing.Point(92, 116)
    Me.txtRate.Name = "txtRate"
    Me.txtRate.Size = New System.Drawing.Size(52, 20)
    Me.txtRate.TabIndex = 7
    Me.txtRate.Text = ""
    '
    'lblRate
    '
    Me.lblRate.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblRate.Location = New System.Drawing.Point(24, 120)
    Me.lblRate.Name = "lblRate"
    Me.lblRate.Size = New System.Drawing.Size(64, 16)
    Me.lblRate.TabIndex = 6
    Me.lblRate.Text = "Rate:"
    '
    'cboCalculation
    '
    Me.cboCalculation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cboCalculation.Location = New System.Drawing.Point(92, 84)
    Me.cboCalculation.Name = "cboCalculation"
    Me.cboCalculation.Size = New System.Drawing.Size(196, 21)
    Me.cboCalculation.TabIndex = 5
    '
    'lblCalculation
    '
    Me.lblCalculation.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblCalculation.Location = New System.Drawing.Point(24, 88)
    Me.lblCalculation.Name = "lblCalculation"
    Me.lblCalculation.Size = New System.Drawing.Size(64, 16)
    Me.lblCalculation.TabIndex = 4
    Me.lblCalculation.Text = "Calculation:"
    '
    'txtTitle
    '
    Me.txtTitle.Location = New System.Drawing.Point(92, 52)
    Me.txtTitle.Name = "txtTitle"
    Me.txtTitle.ReadOnly = True
    Me.txtTitle.Size = New System.Drawing.Size(196, 20)
    Me.txtTitle.TabIndex = 3
    Me.txtTitle.TabStop = False
    Me.txtTitle.Text = ""
    '
    'lblTitle
    '
    Me.lblTitle.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblTitle.Location = New System.Drawing.Point(24, 56)
    Me.lblTitle.Name = "lblTitle"
    Me.lblTitle.Size = New System.Drawing.Size(60, 16)
    Me.lblTitle.TabIndex = 2
    Me.lblTitle.Text = "Tax:"
    '
    'grpCutoff
    '
    Me.grpCutoff.Controls.Add(Me.chkCarryForward)
    Me.grpCutoff.Controls.Add(Me.txtCutoff)
    Me.grpCutoff.Controls.Add(Me.lblCutoff)
    Me.grpCutoff.Controls.Add(Me.chkCutoff)
    Me.grpCutoff.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.grpCutoff.Location = New System.Drawing.Point(24, 144)
    Me.grpCutoff.Name = "grpCutoff"
    Me.grpCutoff.Size = New System.Drawing.Size(264, 92)
    Me.grpCutoff.TabIndex = 8
    Me.grpCutoff.TabStop = False
    Me.grpCutoff.Text = "Cutoff"
    Me.grpCutoff.Visible = False
    '
    'chkCarryForward
    '
    Me.chkCarryForward.Enabled = False
    Me.chkCarryForward.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.chkCarryForward.Location = New System.Drawing.Point(28, 68)
    Me.chkCarryForward.Name = "chkCarryForward"
    Me.chkCarryForward.Size = New System.Drawing.Size(216, 16)
    Me.chkCarryForward.TabIndex = 3
    Me.chkCarryForward.Text = "Carry any balance forward to next year."
    '
    'txtCutoff
    '
    Me.txtCutoff.Enabled = False
    Me.txtCutoff.Location = New System.Drawing.Point(88, 40)
    Me.txtCutoff.Name = "txtCutoff"
    Me.txtCutoff.Size = New System.Drawing.Size(76, 20)
    Me.txtCutoff.TabIndex = 2
    Me.txtCutoff.Text = ""
    '
    'lblCutoff
    '
    Me.lblCutoff.Enabled = False
    Me.lblCutoff.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblCutoff.Location = New System.Drawing.Point(28, 44)
    Me.lblCutoff.Name = "lblCutoff"
    Me.lblCutoff.Size = New System.Drawing.Size(52, 16)
    Me.lblCutoff.TabIndex = 1
    Me.lblCutoff.Text = "Cutoff at:"
    '
    'chkCutoff
    '
    Me.chkCutoff.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.chkCutoff.Location = New System.Drawing.Point(12, 20)
    Me.chkCutoff.Name = "chkCutoff"
    Me.chkCutoff.Size = New System.Drawing.Size(192, 16)
    Me.chkCutoff.TabIndex = 0
    Me.chkCutoff.Text = "Use a recipient level cutoff"
    '
    'grpApply
    '
    Me.grpApply.Controls.Add(Me.chkAllCutoff)
    Me.grpApply.Controls.Add(Me.chkAllRate)
    Me.grpApply.Controls.Add(Me.chkAllCalculation)
    Me.grpApply.Controls.Add(Me.rdoAll)
    Me.grpApply.Controls.Add(Me.rdoOne)
    Me.grpApply.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.grpApply.Location = New System.Drawing.Point(24, 240)
    Me.grpApply.Name = "grpApply"
    Me.grpApply.Size = New System.Drawing.Size(264, 148)
    Me.grpApply.TabIndex = 9
    Me.grpApply.TabStop = False
    Me.grpApply.Text = "Changes"
    Me.grpApply.Visible = False
    '
    'chkAllCutoff
    '
    Me.chkAllCutoff.Enabled = False
    Me.chkAllCutoff.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.chkAllCutoff.Location = New System.Drawing.Point(24, 116)
    Me.chkAllCutoff.Name = "chkAllCutoff"
    Me.chkAllCutoff.Size = New System.Drawing.Size(228, 16)
    Me.chkAllCutoff.TabIndex = 4
    Me.chkAllCutoff.Text = "Apply cutoff settings to all recipients."
    '
    'chkAllRate
    '
    Me.chkAllRate.Enabled = False
    Me.chkAllRate.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.chkAllRate.Location = New System.Drawing.Point(24, 96)
    Me.chkAllRate.Name = "chkAllRate"
    Me.chkAllRate.Size = New System.Drawing.Size(228, 16)
    Me.chkAllRate.TabIndex = 3
    Me.chkAllRate.Text = "Apply rate/amount to all recipients."
    '
    'chkAllCalculation
    '
    Me.chkAllCalculation.Enabled = False
    Me.chkAllCalculation.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.chkAllCalculation.Location = New System.Drawing.Point(24, 76)
    Me.chkAllCalculation.Name = "chkAllCalculation"
    Me.chkAllCalculation.Size = New System.Drawing.Size(228, 16)
    Me.chkAllCalculation.TabIndex = 2
    Me.chkAllCalculation.Text = "Apply calculation to all recipients."
    '
    'rdoAll
    '
    Me.rdoAll.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.rdoAll.Location = New System.Drawing.Point(12, 48)
    Me.rdoAll.Name = "rdoAll"
    Me.rdoAll.Size = New System.Drawing.Size(232, 16)
    Me.rdoAll.TabIndex = 1
    Me.rdoAll.Text = "Apply changes to all recipients."
    '
    'rdoOne
    '
    Me.rdoOne.Checked = True
    Me.rdoOne.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.rdoOne.Location = New System.Drawing.Point(12, 24)
    Me.rdoOne.Name = "rdoOne"
    Me.rdoOne.Size = New System.Drawing.Size(232, 16)
    Me.rdoOne.TabIndex = 0
    Me.rdoOne.TabStop = True
    Me.rdoOne.Text = "Apply changes to this recipient only."
    '
    'frmRcTaxMod
    '
    Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
    Me.ClientSize = New System.Drawing.Size(426, 404)
    Me.Controls.Add(Me.grpCutoff)
    Me.Controls.Add(Me.grpApply)
    Me.Controls.Add(Me.txtRecipient)
    Me.Controls.Add(Me.lblRecipient)
    Me.Controls.Add(Me.txtRate)
    Me.Controls.Add(Me.lblRate)
    Me.Controls.Add(Me.cboCalculation)
    Me.Controls.Add(Me.lblCalculation)
    Me.Controls.Add(Me.txtTitle)
    Me.Controls.Add(Me.lblTitle)
    Me.Controls.Add(Me.btnHelp)
    Me.Controls.Add(Me.chkAdvanced)
    Me.Controls.Add(Me.btnCancel)
    Me.Controls.Add(Me.btnOK)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
    Me.Name = "frmRcTaxMod"
    Me.ShowInTaskbar = False
    Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
    Me.Text = " Modify a Tax"
    Me.grpCutoff.ResumeLayout(False)
    Me.grpApply.ResumeLayout(False)
    Me.ResumeLayout(False)

  End Sub

End Class
