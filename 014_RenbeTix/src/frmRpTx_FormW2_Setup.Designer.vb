<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRpTx_FormW2_Setup
#Region " Windows Form Designer generated code "

    'Clean up any resources being used.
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

    'Do not modify the following procedure using the code editor.
    'Instead, use the Windows Form Designer.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.chkAdjustments = New System.Windows.Forms.CheckBox
        Me.lblAllocatedTips = New System.Windows.Forms.Label
        Me.txtAllocatedTips = New System.Windows.Forms.TextBox
        Me.txtNonQualPlans = New System.Windows.Forms.TextBox
        Me.lblNonQualPlans = New System.Windows.Forms.Label
        Me.txtOther0 = New System.Windows.Forms.TextBox
        Me.txtOther1 = New System.Windows.Forms.TextBox
        Me.txtOther2 = New System.Windows.Forms.TextBox
        Me.txtOther3 = New System.Windows.Forms.TextBox
        Me.rdoRetirementCheck = New System.Windows.Forms.RadioButton
        Me.grpRetirement = New System.Windows.Forms.GroupBox
        Me.rdoRetirementDontCheck = New System.Windows.Forms.RadioButton
        Me.rdoRetirementDefault = New System.Windows.Forms.RadioButton
        Me.grpSickpay = New System.Windows.Forms.GroupBox
        Me.rdoSickPayDefault = New System.Windows.Forms.RadioButton
        Me.rdoSickPayDontCheck = New System.Windows.Forms.RadioButton
        Me.rdoSickPayCheck = New System.Windows.Forms.RadioButton
        Me.lblEmployee = New System.Windows.Forms.Label
        Me.txtEmployee = New System.Windows.Forms.TextBox
        Me.lblBox1 = New System.Windows.Forms.Label
        Me.txtSickFedWages = New System.Windows.Forms.TextBox
        Me.txtSickFedTax = New System.Windows.Forms.TextBox
        Me.lblBox2 = New System.Windows.Forms.Label
        Me.lbl3rdParty = New System.Windows.Forms.Label
        Me.txtSickSSTax = New System.Windows.Forms.TextBox
        Me.lblBox4 = New System.Windows.Forms.Label
        Me.txtSickSSWages = New System.Windows.Forms.TextBox
        Me.lblBox3 = New System.Windows.Forms.Label
        Me.txtSickMedTax = New System.Windows.Forms.TextBox
        Me.lblBox6 = New System.Windows.Forms.Label
        Me.txtSickMedWages = New System.Windows.Forms.TextBox
        Me.lblBox5 = New System.Windows.Forms.Label
        Me.txtSickStateTax0 = New System.Windows.Forms.TextBox
        Me.lblBox17a = New System.Windows.Forms.Label
        Me.txtSickStateWages0 = New System.Windows.Forms.TextBox
        Me.lblBox16a = New System.Windows.Forms.Label
        Me.txtSickStateTax1 = New System.Windows.Forms.TextBox
        Me.lblBox17b = New System.Windows.Forms.Label
        Me.txtSickStateWages1 = New System.Windows.Forms.TextBox
        Me.lblBox16b = New System.Windows.Forms.Label
        Me.txtSickLocalTax0 = New System.Windows.Forms.TextBox
        Me.lblBox19a = New System.Windows.Forms.Label
        Me.txtSickLocalWages0 = New System.Windows.Forms.TextBox
        Me.lblBox18a = New System.Windows.Forms.Label
        Me.txtSickLocalTax1 = New System.Windows.Forms.TextBox
        Me.lblBox19b = New System.Windows.Forms.Label
        Me.txtSickLocalWages1 = New System.Windows.Forms.TextBox
        Me.lblBox18b = New System.Windows.Forms.Label
        Me.grpOverrides = New System.Windows.Forms.GroupBox
        Me.grpOther = New System.Windows.Forms.GroupBox
        Me.grpAdjustments = New System.Windows.Forms.GroupBox
        Me.pnlOverrides = New System.Windows.Forms.Panel
        Me.grpRetirement.SuspendLayout()
        Me.grpSickpay.SuspendLayout()
        Me.grpOverrides.SuspendLayout()
        Me.grpOther.SuspendLayout()
        Me.grpAdjustments.SuspendLayout()
        Me.pnlOverrides.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(452, 16)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 9
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(452, 48)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 10
        Me.btnCancel.Text = "Cancel"
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(452, 80)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 11
        Me.btnHelp.Text = "Help"
        '
        'chkAdjustments
        '
        Me.chkAdjustments.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkAdjustments.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkAdjustments.Location = New System.Drawing.Point(452, 188)
        Me.chkAdjustments.Name = "chkAdjustments"
        Me.chkAdjustments.Size = New System.Drawing.Size(96, 24)
        Me.chkAdjustments.TabIndex = 12
        Me.chkAdjustments.Text = "Sick Pay >>"
        Me.chkAdjustments.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAllocatedTips
        '
        Me.lblAllocatedTips.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblAllocatedTips.Location = New System.Drawing.Point(20, 52)
        Me.lblAllocatedTips.Name = "lblAllocatedTips"
        Me.lblAllocatedTips.Size = New System.Drawing.Size(132, 16)
        Me.lblAllocatedTips.TabIndex = 2
        Me.lblAllocatedTips.Text = "Box 8 Allocated Tips:"
        '
        'txtAllocatedTips
        '
        Me.txtAllocatedTips.Location = New System.Drawing.Point(156, 48)
        Me.txtAllocatedTips.Name = "txtAllocatedTips"
        Me.txtAllocatedTips.Size = New System.Drawing.Size(112, 20)
        Me.txtAllocatedTips.TabIndex = 3
        Me.txtAllocatedTips.Text = ""
        Me.txtAllocatedTips.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtNonQualPlans
        '
        Me.txtNonQualPlans.Location = New System.Drawing.Point(156, 72)
        Me.txtNonQualPlans.Name = "txtNonQualPlans"
        Me.txtNonQualPlans.Size = New System.Drawing.Size(112, 20)
        Me.txtNonQualPlans.TabIndex = 5
        Me.txtNonQualPlans.Text = ""
        Me.txtNonQualPlans.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblNonQualPlans
        '
        Me.lblNonQualPlans.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblNonQualPlans.Location = New System.Drawing.Point(20, 76)
        Me.lblNonQualPlans.Name = "lblNonQualPlans"
        Me.lblNonQualPlans.Size = New System.Drawing.Size(132, 16)
        Me.lblNonQualPlans.TabIndex = 4
        Me.lblNonQualPlans.Text = "Box 11 Nonqualified Plans:"
        '
        'txtOther0
        '
        Me.txtOther0.Location = New System.Drawing.Point(12, 20)
        Me.txtOther0.MaxLength = 20
        Me.txtOther0.Name = "txtOther0"
        Me.txtOther0.Size = New System.Drawing.Size(128, 20)
        Me.txtOther0.TabIndex = 0
        Me.txtOther0.Text = ""
        '
        'txtOther1
        '
        Me.txtOther1.Location = New System.Drawing.Point(12, 40)
        Me.txtOther1.MaxLength = 20
        Me.txtOther1.Name = "txtOther1"
        Me.txtOther1.Size = New System.Drawing.Size(128, 20)
        Me.txtOther1.TabIndex = 1
        Me.txtOther1.Text = ""
        '
        'txtOther2
        '
        Me.txtOther2.Location = New System.Drawing.Point(12, 60)
        Me.txtOther2.MaxLength = 20
        Me.txtOther2.Name = "txtOther2"
        Me.txtOther2.Size = New System.Drawing.Size(128, 20)
        Me.txtOther2.TabIndex = 2
        Me.txtOther2.Text = ""
        '
        'txtOther3
        '
        Me.txtOther3.Location = New System.Drawing.Point(12, 80)
        Me.txtOther3.MaxLength = 20
        Me.txtOther3.Name = "txtOther3"
        Me.txtOther3.Size = New System.Drawing.Size(128, 20)
        Me.txtOther3.TabIndex = 3
        Me.txtOther3.Text = ""
        '
        'rdoRetirementCheck
        '
        Me.rdoRetirementCheck.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoRetirementCheck.Location = New System.Drawing.Point(12, 20)
        Me.rdoRetirementCheck.Name = "rdoRetirementCheck"
        Me.rdoRetirementCheck.Size = New System.Drawing.Size(88, 16)
        Me.rdoRetirementCheck.TabIndex = 0
        Me.rdoRetirementCheck.Text = "Check"
        '
        'grpRetirement
        '
        Me.grpRetirement.Controls.Add(Me.rdoRetirementDontCheck)
        Me.grpRetirement.Controls.Add(Me.rdoRetirementDefault)
        Me.grpRetirement.Controls.Add(Me.rdoRetirementCheck)
        Me.grpRetirement.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpRetirement.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpRetirement.Location = New System.Drawing.Point(4, 4)
        Me.grpRetirement.Name = "grpRetirement"
        Me.grpRetirement.Size = New System.Drawing.Size(112, 84)
        Me.grpRetirement.TabIndex = 0
        Me.grpRetirement.TabStop = False
        Me.grpRetirement.Text = "Retirement Plan"
        '
        'rdoRetirementDontCheck
        '
        Me.rdoRetirementDontCheck.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoRetirementDontCheck.Location = New System.Drawing.Point(12, 40)
        Me.rdoRetirementDontCheck.Name = "rdoRetirementDontCheck"
        Me.rdoRetirementDontCheck.Size = New System.Drawing.Size(88, 16)
        Me.rdoRetirementDontCheck.TabIndex = 1
        Me.rdoRetirementDontCheck.Text = "Don't check"
        '
        'rdoRetirementDefault
        '
        Me.rdoRetirementDefault.Checked = True
        Me.rdoRetirementDefault.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoRetirementDefault.Location = New System.Drawing.Point(12, 60)
        Me.rdoRetirementDefault.Name = "rdoRetirementDefault"
        Me.rdoRetirementDefault.Size = New System.Drawing.Size(88, 16)
        Me.rdoRetirementDefault.TabIndex = 2
        Me.rdoRetirementDefault.TabStop = True
        Me.rdoRetirementDefault.Text = "Don't override"
        '
        'grpSickpay
        '
        Me.grpSickpay.Controls.Add(Me.rdoSickPayDefault)
        Me.grpSickpay.Controls.Add(Me.rdoSickPayDontCheck)
        Me.grpSickpay.Controls.Add(Me.rdoSickPayCheck)
        Me.grpSickpay.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpSickpay.Location = New System.Drawing.Point(124, 4)
        Me.grpSickpay.Name = "grpSickpay"
        Me.grpSickpay.Size = New System.Drawing.Size(112, 84)
        Me.grpSickpay.TabIndex = 1
        Me.grpSickpay.TabStop = False
        Me.grpSickpay.Text = "Sick Pay"
        '
        'rdoSickPayDefault
        '
        Me.rdoSickPayDefault.Checked = True
        Me.rdoSickPayDefault.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoSickPayDefault.Location = New System.Drawing.Point(12, 60)
        Me.rdoSickPayDefault.Name = "rdoSickPayDefault"
        Me.rdoSickPayDefault.Size = New System.Drawing.Size(88, 16)
        Me.rdoSickPayDefault.TabIndex = 2
        Me.rdoSickPayDefault.TabStop = True
        Me.rdoSickPayDefault.Text = "Don't override"
        '
        'rdoSickPayDontCheck
        '
        Me.rdoSickPayDontCheck.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoSickPayDontCheck.Location = New System.Drawing.Point(12, 40)
        Me.rdoSickPayDontCheck.Name = "rdoSickPayDontCheck"
        Me.rdoSickPayDontCheck.Size = New System.Drawing.Size(88, 16)
        Me.rdoSickPayDontCheck.TabIndex = 1
        Me.rdoSickPayDontCheck.Text = "Don't check"
        '
        'rdoSickPayCheck
        '
        Me.rdoSickPayCheck.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoSickPayCheck.Location = New System.Drawing.Point(12, 20)
        Me.rdoSickPayCheck.Name = "rdoSickPayCheck"
        Me.rdoSickPayCheck.Size = New System.Drawing.Size(88, 16)
        Me.rdoSickPayCheck.TabIndex = 0
        Me.rdoSickPayCheck.Text = "Check"
        '
        'lblEmployee
        '
        Me.lblEmployee.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblEmployee.Location = New System.Drawing.Point(20, 20)
        Me.lblEmployee.Name = "lblEmployee"
        Me.lblEmployee.Size = New System.Drawing.Size(132, 16)
        Me.lblEmployee.TabIndex = 0
        Me.lblEmployee.Text = "Employee:"
        '
        'txtEmployee
        '
        Me.txtEmployee.Location = New System.Drawing.Point(156, 16)
        Me.txtEmployee.Name = "txtEmployee"
        Me.txtEmployee.ReadOnly = True
        Me.txtEmployee.Size = New System.Drawing.Size(272, 20)
        Me.txtEmployee.TabIndex = 1
        Me.txtEmployee.TabStop = False
        Me.txtEmployee.Text = ""
        '
        'lblBox1
        '
        Me.lblBox1.Location = New System.Drawing.Point(16, 60)
        Me.lblBox1.Name = "lblBox1"
        Me.lblBox1.Size = New System.Drawing.Size(68, 16)
        Me.lblBox1.TabIndex = 1
        Me.lblBox1.Text = "Box 1:"
        '
        'txtSickFedWages
        '
        Me.txtSickFedWages.Location = New System.Drawing.Point(88, 60)
        Me.txtSickFedWages.Name = "txtSickFedWages"
        Me.txtSickFedWages.Size = New System.Drawing.Size(104, 20)
        Me.txtSickFedWages.TabIndex = 2
        Me.txtSickFedWages.Text = ""
        Me.txtSickFedWages.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtSickFedTax
        '
        Me.txtSickFedTax.Location = New System.Drawing.Point(292, 60)
        Me.txtSickFedTax.Name = "txtSickFedTax"
        Me.txtSickFedTax.Size = New System.Drawing.Size(104, 20)
        Me.txtSickFedTax.TabIndex = 4
        Me.txtSickFedTax.Text = ""
        Me.txtSickFedTax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblBox2
        '
        Me.lblBox2.Location = New System.Drawing.Point(220, 60)
        Me.lblBox2.Name = "lblBox2"
        Me.lblBox2.Size = New System.Drawing.Size(68, 16)
        Me.lblBox2.TabIndex = 3
        Me.lblBox2.Text = "Box 2:"
        '
        'lbl3rdParty
        '
        Me.lbl3rdParty.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lbl3rdParty.Location = New System.Drawing.Point(16, 20)
        Me.lbl3rdParty.Name = "lbl3rdParty"
        Me.lbl3rdParty.Size = New System.Drawing.Size(380, 32)
        Me.lbl3rdParty.TabIndex = 0
        Me.lbl3rdParty.Text = "Enter the Form W-2 amounts furnished by the third-party sick pay provider but not" & _
        " reported by the provider to the taxing authority."
        '
        'txtSickSSTax
        '
        Me.txtSickSSTax.Location = New System.Drawing.Point(292, 84)
        Me.txtSickSSTax.Name = "txtSickSSTax"
        Me.txtSickSSTax.Size = New System.Drawing.Size(104, 20)
        Me.txtSickSSTax.TabIndex = 8
        Me.txtSickSSTax.Text = ""
        Me.txtSickSSTax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblBox4
        '
        Me.lblBox4.Location = New System.Drawing.Point(220, 84)
        Me.lblBox4.Name = "lblBox4"
        Me.lblBox4.Size = New System.Drawing.Size(68, 16)
        Me.lblBox4.TabIndex = 7
        Me.lblBox4.Text = "Box 4:"
        '
        'txtSickSSWages
        '
        Me.txtSickSSWages.Location = New System.Drawing.Point(88, 84)
        Me.txtSickSSWages.Name = "txtSickSSWages"
        Me.txtSickSSWages.Size = New System.Drawing.Size(104, 20)
        Me.txtSickSSWages.TabIndex = 6
        Me.txtSickSSWages.Text = ""
        Me.txtSickSSWages.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblBox3
        '
        Me.lblBox3.Location = New System.Drawing.Point(16, 84)
        Me.lblBox3.Name = "lblBox3"
        Me.lblBox3.Size = New System.Drawing.Size(68, 16)
        Me.lblBox3.TabIndex = 5
        Me.lblBox3.Text = "Box 3:"
        '
        'txtSickMedTax
        '
        Me.txtSickMedTax.Location = New System.Drawing.Point(292, 108)
        Me.txtSickMedTax.Name = "txtSickMedTax"
        Me.txtSickMedTax.Size = New System.Drawing.Size(104, 20)
        Me.txtSickMedTax.TabIndex = 12
        Me.txtSickMedTax.Text = ""
        Me.txtSickMedTax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblBox6
        '
        Me.lblBox6.Location = New System.Drawing.Point(220, 108)
        Me.lblBox6.Name = "lblBox6"
        Me.lblBox6.Size = New System.Drawing.Size(68, 16)
        Me.lblBox6.TabIndex = 11
        Me.lblBox6.Text = "Box 6:"
        '
        'txtSickMedWages
        '
        Me.txtSickMedWages.Location = New System.Drawing.Point(88, 108)
        Me.txtSickMedWages.Name = "txtSickMedWages"
        Me.txtSickMedWages.Size = New System.Drawing.Size(104, 20)
        Me.txtSickMedWages.TabIndex = 10
        Me.txtSickMedWages.Text = ""
        Me.txtSickMedWages.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblBox5
        '
        Me.lblBox5.Location = New System.Drawing.Point(16, 108)
        Me.lblBox5.Name = "lblBox5"
        Me.lblBox5.Size = New System.Drawing.Size(68, 16)
        Me.lblBox5.TabIndex = 9
        Me.lblBox5.Text = "Box 5:"
        '
        'txtSickStateTax0
        '
        Me.txtSickStateTax0.Location = New System.Drawing.Point(292, 140)
        Me.txtSickStateTax0.Name = "txtSickStateTax0"
        Me.txtSickStateTax0.Size = New System.Drawing.Size(104, 20)
        Me.txtSickStateTax0.TabIndex = 16
        Me.txtSickStateTax0.Text = ""
        Me.txtSickStateTax0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblBox17a
        '
        Me.lblBox17a.Location = New System.Drawing.Point(220, 140)
        Me.lblBox17a.Name = "lblBox17a"
        Me.lblBox17a.Size = New System.Drawing.Size(68, 16)
        Me.lblBox17a.TabIndex = 15
        Me.lblBox17a.Text = "Box 17 (1):"
        '
        'txtSickStateWages0
        '
        Me.txtSickStateWages0.Location = New System.Drawing.Point(88, 140)
        Me.txtSickStateWages0.Name = "txtSickStateWages0"
        Me.txtSickStateWages0.Size = New System.Drawing.Size(104, 20)
        Me.txtSickStateWages0.TabIndex = 14
        Me.txtSickStateWages0.Text = ""
        Me.txtSickStateWages0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblBox16a
        '
        Me.lblBox16a.Location = New System.Drawing.Point(16, 140)
        Me.lblBox16a.Name = "lblBox16a"
        Me.lblBox16a.Size = New System.Drawing.Size(68, 16)
        Me.lblBox16a.TabIndex = 13
        Me.lblBox16a.Text = "Box 16 (1):"
        '
        'txtSickStateTax1
        '
        Me.txtSickStateTax1.Location = New System.Drawing.Point(292, 164)
        Me.txtSickStateTax1.Name = "txtSickStateTax1"
        Me.txtSickStateTax1.Size = New System.Drawing.Size(104, 20)
        Me.txtSickStateTax1.TabIndex = 20
        Me.txtSickStateTax1.Text = ""
        Me.txtSickStateTax1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblBox17b
        '
        Me.lblBox17b.Location = New System.Drawing.Point(220, 164)
        Me.lblBox17b.Name = "lblBox17b"
        Me.lblBox17b.Size = New System.Drawing.Size(68, 16)
        Me.lblBox17b.TabIndex = 19
        Me.lblBox17b.Text = "Box 17 (2):"
        '
        'txtSickStateWages1
        '
        Me.txtSickStateWages1.Location = New System.Drawing.Point(88, 164)
        Me.txtSickStateWages1.Name = "txtSickStateWages1"
        Me.txtSickStateWages1.Size = New System.Drawing.Size(104, 20)
        Me.txtSickStateWages1.TabIndex = 18
        Me.txtSickStateWages1.Text = ""
        Me.txtSickStateWages1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblBox16b
        '
        Me.lblBox16b.Location = New System.Drawing.Point(16, 164)
        Me.lblBox16b.Name = "lblBox16b"
        Me.lblBox16b.Size = New System.Drawing.Size(68, 16)
        Me.lblBox16b.TabIndex = 17
        Me.lblBox16b.Text = "Box 16 (2):"
        '
        'txtSickLocalTax0
        '
        Me.txtSickLocalTax0.Location = New System.Drawing.Point(292, 196)
        Me.txtSickLocalTax0.Name = "txtSickLocalTax0"
        Me.txtSickLocalTax0.Size = New System.Drawing.Size(104, 20)
        Me.txtSickLocalTax0.TabIndex = 24
        Me.txtSickLocalTax0.Text = ""
        Me.txtSickLocalTax0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblBox19a
        '
        Me.lblBox19a.Location = New System.Drawing.Point(220, 196)
        Me.lblBox19a.Name = "lblBox19a"
        Me.lblBox19a.Size = New System.Drawing.Size(68, 16)
        Me.lblBox19a.TabIndex = 23
        Me.lblBox19a.Text = "Box 19 (1):"
        '
        'txtSickLocalWages0
        '
        Me.txtSickLocalWages0.Location = New System.Drawing.Point(88, 196)
        Me.txtSickLocalWages0.Name = "txtSickLocalWages0"
        Me.txtSickLocalWages0.Size = New System.Drawing.Size(104, 20)
        Me.txtSickLocalWages0.TabIndex = 22
        Me.txtSickLocalWages0.Text = ""
        Me.txtSickLocalWages0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblBox18a
        '
        Me.lblBox18a.Location = New System.Drawing.Point(16, 196)
        Me.lblBox18a.Name = "lblBox18a"
        Me.lblBox18a.Size = New System.Drawing.Size(68, 16)
        Me.lblBox18a.TabIndex = 21
        Me.lblBox18a.Text = "Box 18 (1):"
        '
        'txtSickLocalTax1
        '
        Me.txtSickLocalTax1.Location = New System.Drawing.Point(292, 220)
        Me.txtSickLocalTax1.Name = "txtSickLocalTax1"
        Me.txtSickLocalTax1.Size = New System.Drawing.Size(104, 20)
        Me.txtSickLocalTax1.TabIndex = 28
        Me.txtSickLocalTax1.Text = ""
        Me.txtSickLocalTax1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblBox19b
        '
        Me.lblBox19b.Location = New System.Drawing.Point(220, 220)
        Me.lblBox19b.Name = "lblBox19b"
        Me.lblBox19b.Size = New System.Drawing.Size(68, 16)
        Me.lblBox19b.TabIndex = 27
        Me.lblBox19b.Text = "Box 19 (2):"
        '
        'txtSickLocalWages1
        '
        Me.txtSickLocalWages1.Location = New System.Drawing.Point(88, 220)
        Me.txtSickLocalWages1.Name = "txtSickLocalWages1"
        Me.txtSickLocalWages1.Size = New System.Drawing.Size(104, 20)
        Me.txtSickLocalWages1.TabIndex = 26
        Me.txtSickLocalWages1.Text = ""
        Me.txtSickLocalWages1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblBox18b
        '
        Me.lblBox18b.Location = New System.Drawing.Point(16, 220)
        Me.lblBox18b.Name = "lblBox18b"
        Me.lblBox18b.Size = New System.Drawing.Size(68, 16)
        Me.lblBox18b.TabIndex = 25
        Me.lblBox18b.Text = "Box 18 (2):"
        '
        'grpOverrides
        '
        Me.grpOverrides.Controls.Add(Me.pnlOverrides)
        Me.grpOverrides.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpOverrides.Location = New System.Drawing.Point(20, 100)
        Me.grpOverrides.Name = "grpOverrides"
        Me.grpOverrides.Size = New System.Drawing.Size(248, 112)
        Me.grpOverrides.TabIndex = 6
        Me.grpOverrides.TabStop = False
        Me.grpOverrides.Text = "Box 13 Check Box Overrides"
        '
        'grpOther
        '
        Me.grpOther.Controls.Add(Me.txtOther2)
        Me.grpOther.Controls.Add(Me.txtOther3)
        Me.grpOther.Controls.Add(Me.txtOther1)
        Me.grpOther.Controls.Add(Me.txtOther0)
        Me.grpOther.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpOther.Location = New System.Drawing.Point(276, 100)
        Me.grpOther.Name = "grpOther"
        Me.grpOther.Size = New System.Drawing.Size(152, 112)
        Me.grpOther.TabIndex = 7
        Me.grpOther.TabStop = False
        Me.grpOther.Text = "Box 14 Other"
        '
        'grpAdjustments
        '
        Me.grpAdjustments.Controls.Add(Me.lblBox19b)
        Me.grpAdjustments.Controls.Add(Me.txtSickStateWages0)
        Me.grpAdjustments.Controls.Add(Me.txtSickLocalWages1)
        Me.grpAdjustments.Controls.Add(Me.lblBox1)
        Me.grpAdjustments.Controls.Add(Me.txtSickFedWages)
        Me.grpAdjustments.Controls.Add(Me.lblBox18b)
        Me.grpAdjustments.Controls.Add(Me.lbl3rdParty)
        Me.grpAdjustments.Controls.Add(Me.lblBox16a)
        Me.grpAdjustments.Controls.Add(Me.txtSickFedTax)
        Me.grpAdjustments.Controls.Add(Me.txtSickStateTax1)
        Me.grpAdjustments.Controls.Add(Me.lblBox3)
        Me.grpAdjustments.Controls.Add(Me.lblBox2)
        Me.grpAdjustments.Controls.Add(Me.lblBox17b)
        Me.grpAdjustments.Controls.Add(Me.lblBox6)
        Me.grpAdjustments.Controls.Add(Me.txtSickMedTax)
        Me.grpAdjustments.Controls.Add(Me.txtSickStateWages1)
        Me.grpAdjustments.Controls.Add(Me.lblBox16b)
        Me.grpAdjustments.Controls.Add(Me.txtSickLocalTax0)
        Me.grpAdjustments.Controls.Add(Me.lblBox4)
        Me.grpAdjustments.Controls.Add(Me.txtSickMedWages)
        Me.grpAdjustments.Controls.Add(Me.lblBox19a)
        Me.grpAdjustments.Controls.Add(Me.txtSickSSWages)
        Me.grpAdjustments.Controls.Add(Me.txtSickLocalWages0)
        Me.grpAdjustments.Controls.Add(Me.lblBox5)
        Me.grpAdjustments.Controls.Add(Me.lblBox18a)
        Me.grpAdjustments.Controls.Add(Me.txtSickStateTax0)
        Me.grpAdjustments.Controls.Add(Me.txtSickLocalTax1)
        Me.grpAdjustments.Controls.Add(Me.txtSickSSTax)
        Me.grpAdjustments.Controls.Add(Me.lblBox17a)
        Me.grpAdjustments.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpAdjustments.Location = New System.Drawing.Point(20, 220)
        Me.grpAdjustments.Name = "grpAdjustments"
        Me.grpAdjustments.Size = New System.Drawing.Size(408, 252)
        Me.grpAdjustments.TabIndex = 8
        Me.grpAdjustments.TabStop = False
        Me.grpAdjustments.Text = "Third-Party Sick Pay Adjustments"
        '
        'pnlOverrides
        '
        Me.pnlOverrides.Controls.Add(Me.grpRetirement)
        Me.pnlOverrides.Controls.Add(Me.grpSickpay)
        Me.pnlOverrides.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlOverrides.Location = New System.Drawing.Point(3, 16)
        Me.pnlOverrides.Name = "pnlOverrides"
        Me.pnlOverrides.Size = New System.Drawing.Size(242, 93)
        Me.pnlOverrides.TabIndex = 2
        '
        'frmRpTx_FormW2_Setup
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(566, 488)
        Me.Controls.Add(Me.grpAdjustments)
        Me.Controls.Add(Me.grpOther)
        Me.Controls.Add(Me.grpOverrides)
        Me.Controls.Add(Me.txtEmployee)
        Me.Controls.Add(Me.lblEmployee)
        Me.Controls.Add(Me.txtNonQualPlans)
        Me.Controls.Add(Me.lblNonQualPlans)
        Me.Controls.Add(Me.txtAllocatedTips)
        Me.Controls.Add(Me.lblAllocatedTips)
        Me.Controls.Add(Me.chkAdjustments)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmRpTx_FormW2_Setup"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Form W-2 Setup"
        Me.grpRetirement.ResumeLayout(False)
        Me.grpSickpay.ResumeLayout(False)
        Me.grpOverrides.ResumeLayout(False)
        Me.grpOther.ResumeLayout(False)
        Me.grpAdjustments.ResumeLayout(False)
        Me.pnlOverrides.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region


    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents lblAllocatedTips As System.Windows.Forms.Label
    Friend WithEvents txtAllocatedTips As System.Windows.Forms.TextBox
    Friend WithEvents lblNonQualPlans As System.Windows.Forms.Label
    Friend WithEvents txtNonQualPlans As System.Windows.Forms.TextBox
    Friend WithEvents chkAdjustments As System.Windows.Forms.CheckBox
    Friend WithEvents txtOther0 As System.Windows.Forms.TextBox
    Friend WithEvents txtOther1 As System.Windows.Forms.TextBox
    Friend WithEvents txtOther2 As System.Windows.Forms.TextBox
    Friend WithEvents txtOther3 As System.Windows.Forms.TextBox
    Friend WithEvents rdoRetirementCheck As System.Windows.Forms.RadioButton
    Friend WithEvents rdoRetirementDontCheck As System.Windows.Forms.RadioButton
    Friend WithEvents rdoRetirementDefault As System.Windows.Forms.RadioButton
    Friend WithEvents rdoSickPayDefault As System.Windows.Forms.RadioButton
    Friend WithEvents rdoSickPayDontCheck As System.Windows.Forms.RadioButton
    Friend WithEvents rdoSickPayCheck As System.Windows.Forms.RadioButton
    Friend WithEvents lblEmployee As System.Windows.Forms.Label
    Friend WithEvents txtEmployee As System.Windows.Forms.TextBox
    Friend WithEvents txtSickFedWages As System.Windows.Forms.TextBox
    Friend WithEvents txtSickFedTax As System.Windows.Forms.TextBox
    Friend WithEvents txtSickSSTax As System.Windows.Forms.TextBox
    Friend WithEvents txtSickSSWages As System.Windows.Forms.TextBox
    Friend WithEvents txtSickMedTax As System.Windows.Forms.TextBox
    Friend WithEvents txtSickMedWages As System.Windows.Forms.TextBox
    Friend WithEvents txtSickStateTax0 As System.Windows.Forms.TextBox
    Friend WithEvents txtSickStateWages0 As System.Windows.Forms.TextBox
    Friend WithEvents txtSickStateTax1 As System.Windows.Forms.TextBox
    Friend WithEvents txtSickStateWages1 As System.Windows.Forms.TextBox
    Friend WithEvents txtSickLocalTax0 As System.Windows.Forms.TextBox
    Friend WithEvents txtSickLocalWages0 As System.Windows.Forms.TextBox
    Friend WithEvents txtSickLocalTax1 As System.Windows.Forms.TextBox
    Friend WithEvents txtSickLocalWages1 As System.Windows.Forms.TextBox
    Friend WithEvents grpRetirement As System.Windows.Forms.GroupBox
    Friend WithEvents grpSickpay As System.Windows.Forms.GroupBox
    Friend WithEvents grpAdjustments As System.Windows.Forms.GroupBox
    Friend WithEvents lblBox1 As System.Windows.Forms.Label
    Friend WithEvents lblBox2 As System.Windows.Forms.Label
    Friend WithEvents lblBox18b As System.Windows.Forms.Label
    Friend WithEvents lblBox19b As System.Windows.Forms.Label
    Friend WithEvents lbl3rdParty As System.Windows.Forms.Label
    Friend WithEvents grpOverrides As System.Windows.Forms.GroupBox
    Friend WithEvents grpOther As System.Windows.Forms.GroupBox
    Friend WithEvents lblBox4 As System.Windows.Forms.Label
    Friend WithEvents lblBox3 As System.Windows.Forms.Label
    Friend WithEvents pnlOverrides As System.Windows.Forms.Panel
    Friend WithEvents lblBox6 As System.Windows.Forms.Label
    Friend WithEvents lblBox5 As System.Windows.Forms.Label
    Friend WithEvents lblBox17a As System.Windows.Forms.Label
    Friend WithEvents lblBox18a As System.Windows.Forms.Label
    Friend WithEvents lblBox16a As System.Windows.Forms.Label
    Friend WithEvents lblBox17b As System.Windows.Forms.Label
    Friend WithEvents lblBox16b As System.Windows.Forms.Label
    Friend WithEvents lblBox19a As System.Windows.Forms.Label
End Class
