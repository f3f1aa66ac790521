<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCoModAdvDD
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents grpCompanyId As System.Windows.Forms.GroupBox
    Friend WithEvents rdoUseDUNS As System.Windows.Forms.RadioButton
    Friend WithEvents lblDUNS As System.Windows.Forms.Label
    Friend WithEvents txtDUNS As System.Windows.Forms.TextBox
    Friend WithEvents rdoUseAssigned As System.Windows.Forms.RadioButton
    Friend WithEvents lblAssigned As System.Windows.Forms.Label
    Friend WithEvents txtAssigned As System.Windows.Forms.TextBox
    Friend WithEvents rdoUseEIN As System.Windows.Forms.RadioButton
    Friend WithEvents grpDescription As System.Windows.Forms.GroupBox
    Friend WithEvents txtPayroll As System.Windows.Forms.TextBox
    Friend WithEvents lblPayroll As System.Windows.Forms.Label
    Friend WithEvents txtTax As System.Windows.Forms.TextBox
    Friend WithEvents txtDed As System.Windows.Forms.TextBox
    Friend WithEvents lblDed As System.Windows.Forms.Label
    Friend WithEvents lblTax As System.Windows.Forms.Label
    Friend WithEvents grpClass As System.Windows.Forms.GroupBox
    Friend WithEvents cboClassDed As System.Windows.Forms.ComboBox
    Friend WithEvents lblClassDed As System.Windows.Forms.Label
    Friend WithEvents cboClassTax As System.Windows.Forms.ComboBox
    Friend WithEvents lblClassTax As System.Windows.Forms.Label
    Friend WithEvents txt1099R As System.Windows.Forms.TextBox
    Friend WithEvents lbl1099R As System.Windows.Forms.Label
    Friend WithEvents txt1099INT As System.Windows.Forms.TextBox
    Friend WithEvents lbl1099INT As System.Windows.Forms.Label
    Friend WithEvents txt1099DIV As System.Windows.Forms.TextBox
    Friend WithEvents lbl1099DIV As System.Windows.Forms.Label
    Friend WithEvents txt1099MISC As System.Windows.Forms.TextBox
    Friend WithEvents lbl1099MISC As System.Windows.Forms.Label
    Friend WithEvents lblClassMISC As System.Windows.Forms.Label
    Friend WithEvents cboClassMISC As System.Windows.Forms.ComboBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.grpCompanyId = New System.Windows.Forms.GroupBox
        Me.txtAssigned = New System.Windows.Forms.TextBox
        Me.lblAssigned = New System.Windows.Forms.Label
        Me.rdoUseAssigned = New System.Windows.Forms.RadioButton
        Me.txtDUNS = New System.Windows.Forms.TextBox
        Me.lblDUNS = New System.Windows.Forms.Label
        Me.rdoUseDUNS = New System.Windows.Forms.RadioButton
        Me.rdoUseEIN = New System.Windows.Forms.RadioButton
        Me.txtPayroll = New System.Windows.Forms.TextBox
        Me.lblPayroll = New System.Windows.Forms.Label
        Me.grpDescription = New System.Windows.Forms.GroupBox
        Me.txt1099R = New System.Windows.Forms.TextBox
        Me.lbl1099R = New System.Windows.Forms.Label
        Me.txt1099INT = New System.Windows.Forms.TextBox
        Me.lbl1099INT = New System.Windows.Forms.Label
        Me.txt1099DIV = New System.Windows.Forms.TextBox
        Me.lbl1099DIV = New System.Windows.Forms.Label
        Me.txt1099MISC = New System.Windows.Forms.TextBox
        Me.lbl1099MISC = New System.Windows.Forms.Label
        Me.txtDed = New System.Windows.Forms.TextBox
        Me.lblDed = New System.Windows.Forms.Label
        Me.txtTax = New System.Windows.Forms.TextBox
        Me.lblTax = New System.Windows.Forms.Label
        Me.grpClass = New System.Windows.Forms.GroupBox
        Me.cboClassMISC = New System.Windows.Forms.ComboBox
        Me.lblClassMISC = New System.Windows.Forms.Label
        Me.lblClassTax = New System.Windows.Forms.Label
        Me.cboClassTax = New System.Windows.Forms.ComboBox
        Me.lblClassDed = New System.Windows.Forms.Label
        Me.cboClassDed = New System.Windows.Forms.ComboBox
        Me.grpCompanyId.SuspendLayout()
        Me.grpDescription.SuspendLayout()
        Me.grpClass.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(348, 20)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 3
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(348, 52)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "Cancel"
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(348, 84)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 5
        Me.btnHelp.Text = "Help"
        '
        'grpCompanyId
        '
        Me.grpCompanyId.Controls.Add(Me.txtAssigned)
        Me.grpCompanyId.Controls.Add(Me.lblAssigned)
        Me.grpCompanyId.Controls.Add(Me.rdoUseAssigned)
        Me.grpCompanyId.Controls.Add(Me.txtDUNS)
        Me.grpCompanyId.Controls.Add(Me.lblDUNS)
        Me.grpCompanyId.Controls.Add(Me.rdoUseDUNS)
        Me.grpCompanyId.Controls.Add(Me.rdoUseEIN)
        Me.grpCompanyId.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpCompanyId.Location = New System.Drawing.Point(20, 12)
        Me.grpCompanyId.Name = "grpCompanyId"
        Me.grpCompanyId.Size = New System.Drawing.Size(308, 156)
        Me.grpCompanyId.TabIndex = 0
        Me.grpCompanyId.TabStop = False
        Me.grpCompanyId.Text = "Company Identification (Company/Batch Record, Field 5)"
        '
        'txtAssigned
        '
        Me.txtAssigned.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtAssigned.Enabled = False
        Me.txtAssigned.Location = New System.Drawing.Point(124, 120)
        Me.txtAssigned.MaxLength = 9
        Me.txtAssigned.Name = "txtAssigned"
        Me.txtAssigned.Size = New System.Drawing.Size(96, 20)
        Me.txtAssigned.TabIndex = 6
        Me.txtAssigned.Text = ""
        '
        'lblAssigned
        '
        Me.lblAssigned.Enabled = False
        Me.lblAssigned.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblAssigned.Location = New System.Drawing.Point(32, 124)
        Me.lblAssigned.Name = "lblAssigned"
        Me.lblAssigned.Size = New System.Drawing.Size(88, 16)
        Me.lblAssigned.TabIndex = 5
        Me.lblAssigned.Text = "Assigned Number:"
        '
        'rdoUseAssigned
        '
        Me.rdoUseAssigned.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoUseAssigned.Location = New System.Drawing.Point(16, 104)
        Me.rdoUseAssigned.Name = "rdoUseAssigned"
        Me.rdoUseAssigned.Size = New System.Drawing.Size(276, 16)
        Me.rdoUseAssigned.TabIndex = 4
        Me.rdoUseAssigned.Text = "Use an assigned number (leading '9')."
        '
        'txtDUNS
        '
        Me.txtDUNS.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtDUNS.Enabled = False
        Me.txtDUNS.Location = New System.Drawing.Point(124, 72)
        Me.txtDUNS.MaxLength = 9
        Me.txtDUNS.Name = "txtDUNS"
        Me.txtDUNS.Size = New System.Drawing.Size(96, 20)
        Me.txtDUNS.TabIndex = 3
        Me.txtDUNS.Text = ""
        '
        'lblDUNS
        '
        Me.lblDUNS.Enabled = False
        Me.lblDUNS.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDUNS.Location = New System.Drawing.Point(32, 76)
        Me.lblDUNS.Name = "lblDUNS"
        Me.lblDUNS.Size = New System.Drawing.Size(88, 16)
        Me.lblDUNS.TabIndex = 2
        Me.lblDUNS.Text = "DUNS:"
        '
        'rdoUseDUNS
        '
        Me.rdoUseDUNS.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoUseDUNS.Location = New System.Drawing.Point(16, 52)
        Me.rdoUseDUNS.Name = "rdoUseDUNS"
        Me.rdoUseDUNS.Size = New System.Drawing.Size(276, 16)
        Me.rdoUseDUNS.TabIndex = 1
        Me.rdoUseDUNS.Text = "Use Data Universal Numbering System (leading '3')"
        '
        'rdoUseEIN
        '
        Me.rdoUseEIN.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoUseEIN.Location = New System.Drawing.Point(16, 24)
        Me.rdoUseEIN.Name = "rdoUseEIN"
        Me.rdoUseEIN.Size = New System.Drawing.Size(276, 16)
        Me.rdoUseEIN.TabIndex = 0
        Me.rdoUseEIN.Text = "Use the company federal EIN (leading '1')."
        '
        'txtPayroll
        '
        Me.txtPayroll.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtPayroll.Location = New System.Drawing.Point(124, 24)
        Me.txtPayroll.MaxLength = 10
        Me.txtPayroll.Name = "txtPayroll"
        Me.txtPayroll.Size = New System.Drawing.Size(84, 20)
        Me.txtPayroll.TabIndex = 1
        Me.txtPayroll.Text = ""
        '
        'lblPayroll
        '
        Me.lblPayroll.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPayroll.Location = New System.Drawing.Point(16, 28)
        Me.lblPayroll.Name = "lblPayroll"
        Me.lblPayroll.Size = New System.Drawing.Size(100, 16)
        Me.lblPayroll.TabIndex = 0
        Me.lblPayroll.Text = "Payroll:"
        '
        'grpDescription
        '
        Me.grpDescription.Controls.Add(Me.txt1099R)
        Me.grpDescription.Controls.Add(Me.lbl1099R)
        Me.grpDescription.Controls.Add(Me.txt1099INT)
        Me.grpDescription.Controls.Add(Me.lbl1099INT)
        Me.grpDescription.Controls.Add(Me.txt1099DIV)
        Me.grpDescription.Controls.Add(Me.lbl1099DIV)
        Me.grpDescription.Controls.Add(Me.txt1099MISC)
        Me.grpDescription.Controls.Add(Me.lbl1099MISC)
        Me.grpDescription.Controls.Add(Me.txtDed)
        Me.grpDescription.Controls.Add(Me.lblDed)
        Me.grpDescription.Controls.Add(Me.txtTax)
        Me.grpDescription.Controls.Add(Me.lblTax)
        Me.grpDescription.Controls.Add(Me.txtPayroll)
        Me.grpDescription.Controls.Add(Me.lblPayroll)
        Me.grpDescription.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpDescription.Location = New System.Drawing.Point(20, 280)
        Me.grpDescription.Name = "grpDescription"
        Me.grpDescription.Size = New System.Drawing.Size(424, 144)
        Me.grpDescription.TabIndex = 2
        Me.grpDescription.TabStop = False
        Me.grpDescription.Text = "Entry Description (Company/Batch Record Field 7)"
        '
        'txt1099R
        '
        Me.txt1099R.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txt1099R.Location = New System.Drawing.Point(320, 108)
        Me.txt1099R.MaxLength = 10
        Me.txt1099R.Name = "txt1099R"
        Me.txt1099R.Size = New System.Drawing.Size(84, 20)
        Me.txt1099R.TabIndex = 13
        Me.txt1099R.Text = ""
        '
        'lbl1099R
        '
        Me.lbl1099R.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lbl1099R.Location = New System.Drawing.Point(232, 112)
        Me.lbl1099R.Name = "lbl1099R"
        Me.lbl1099R.Size = New System.Drawing.Size(84, 16)
        Me.lbl1099R.TabIndex = 12
        Me.lbl1099R.Text = "Form 1099-R:"
        '
        'txt1099INT
        '
        Me.txt1099INT.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txt1099INT.Location = New System.Drawing.Point(320, 80)
        Me.txt1099INT.MaxLength = 10
        Me.txt1099INT.Name = "txt1099INT"
        Me.txt1099INT.Size = New System.Drawing.Size(84, 20)
        Me.txt1099INT.TabIndex = 11
        Me.txt1099INT.Text = ""
        '
        'lbl1099INT
        '
        Me.lbl1099INT.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lbl1099INT.Location = New System.Drawing.Point(232, 84)
        Me.lbl1099INT.Name = "lbl1099INT"
        Me.lbl1099INT.Size = New System.Drawing.Size(84, 16)
        Me.lbl1099INT.TabIndex = 10
        Me.lbl1099INT.Text = "Form 1099-INT:"
        '
        'txt1099DIV
        '
        Me.txt1099DIV.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txt1099DIV.Location = New System.Drawing.Point(320, 52)
        Me.txt1099DIV.MaxLength = 10
        Me.txt1099DIV.Name = "txt1099DIV"
        Me.txt1099DIV.Size = New System.Drawing.Size(84, 20)
        Me.txt1099DIV.TabIndex = 9
        Me.txt1099DIV.Text = ""
        '
        'lbl1099DIV
        '
        Me.lbl1099DIV.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lbl1099DIV.Location = New System.Drawing.Point(232, 56)
        Me.lbl1099DIV.Name = "lbl1099DIV"
        Me.lbl1099DIV.Size = New System.Drawing.Size(84, 16)
        Me.lbl1099DIV.TabIndex = 8
        Me.lbl1099DIV.Text = "Form 1099-DIV:"
        '
        'txt1099MISC
        '
        Me.txt1099MISC.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txt1099MISC.Location = New System.Drawing.Point(320, 24)
        Me.txt1099MISC.MaxLength = 10
        Me.txt1099MISC.Name = "txt1099MISC"
        Me.txt1099MISC.Size = New System.Drawing.Size(84, 20)
        Me.txt1099MISC.TabIndex = 7
        Me.txt1099MISC.Text = ""
        '
        'lbl1099MISC
        '
        Me.lbl1099MISC.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lbl1099MISC.Location = New System.Drawing.Point(232, 28)
        Me.lbl1099MISC.Name = "lbl1099MISC"
        Me.lbl1099MISC.Size = New System.Drawing.Size(84, 16)
        Me.lbl1099MISC.TabIndex = 6
        Me.lbl1099MISC.Text = "Form 1099-MISC:"
        '
        'txtDed
        '
        Me.txtDed.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtDed.Location = New System.Drawing.Point(124, 80)
        Me.txtDed.MaxLength = 10
        Me.txtDed.Name = "txtDed"
        Me.txtDed.Size = New System.Drawing.Size(84, 20)
        Me.txtDed.TabIndex = 5
        Me.txtDed.Text = ""
        '
        'lblDed
        '
        Me.lblDed.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDed.Location = New System.Drawing.Point(16, 84)
        Me.lblDed.Name = "lblDed"
        Me.lblDed.Size = New System.Drawing.Size(104, 16)
        Me.lblDed.TabIndex = 4
        Me.lblDed.Text = "Deduction Payments:"
        '
        'txtTax
        '
        Me.txtTax.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtTax.Location = New System.Drawing.Point(124, 52)
        Me.txtTax.MaxLength = 10
        Me.txtTax.Name = "txtTax"
        Me.txtTax.Size = New System.Drawing.Size(84, 20)
        Me.txtTax.TabIndex = 3
        Me.txtTax.Text = ""
        '
        'lblTax
        '
        Me.lblTax.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTax.Location = New System.Drawing.Point(16, 56)
        Me.lblTax.Name = "lblTax"
        Me.lblTax.Size = New System.Drawing.Size(100, 16)
        Me.lblTax.TabIndex = 2
        Me.lblTax.Text = "Tax Deposits:"
        '
        'grpClass
        '
        Me.grpClass.Controls.Add(Me.cboClassDed)
        Me.grpClass.Controls.Add(Me.lblClassDed)
        Me.grpClass.Controls.Add(Me.lblClassTax)
        Me.grpClass.Controls.Add(Me.cboClassTax)
        Me.grpClass.Controls.Add(Me.lblClassMISC)
        Me.grpClass.Controls.Add(Me.cboClassMISC)
        Me.grpClass.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpClass.Location = New System.Drawing.Point(20, 180)
        Me.grpClass.Name = "grpClass"
        Me.grpClass.Size = New System.Drawing.Size(424, 88)
        Me.grpClass.TabIndex = 1
        Me.grpClass.TabStop = False
        Me.grpClass.Text = "Standard Entry Class (Company/Batch Record Field 6)"
        '
        'cboClassMISC
        '
        Me.cboClassMISC.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboClassMISC.Items.AddRange(New Object() {"PPD", "CCD"})
        Me.cboClassMISC.Location = New System.Drawing.Point(320, 24)
        Me.cboClassMISC.Name = "cboClassMISC"
        Me.cboClassMISC.Size = New System.Drawing.Size(68, 21)
        Me.cboClassMISC.TabIndex = 5
        '
        'lblClassMISC
        '
        Me.lblClassMISC.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblClassMISC.Location = New System.Drawing.Point(232, 28)
        Me.lblClassMISC.Name = "lblClassMISC"
        Me.lblClassMISC.Size = New System.Drawing.Size(84, 16)
        Me.lblClassMISC.TabIndex = 4
        Me.lblClassMISC.Text = "Form 1099-MISC:"
        '
        'lblClassTax
        '
        Me.lblClassTax.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblClassTax.Location = New System.Drawing.Point(16, 28)
        Me.lblClassTax.Name = "lblClassTax"
        Me.lblClassTax.Size = New System.Drawing.Size(104, 16)
        Me.lblClassTax.TabIndex = 0
        Me.lblClassTax.Text = "Tax Deposits:"
        '
        'cboClassTax
        '
        Me.cboClassTax.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboClassTax.Items.AddRange(New Object() {"PPD", "CCD"})
        Me.cboClassTax.Location = New System.Drawing.Point(124, 24)
        Me.cboClassTax.Name = "cboClassTax"
        Me.cboClassTax.Size = New System.Drawing.Size(68, 21)
        Me.cboClassTax.TabIndex = 1
        '
        'lblClassDed
        '
        Me.lblClassDed.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblClassDed.Location = New System.Drawing.Point(16, 56)
        Me.lblClassDed.Name = "lblClassDed"
        Me.lblClassDed.Size = New System.Drawing.Size(104, 16)
        Me.lblClassDed.TabIndex = 2
        Me.lblClassDed.Text = "Deduction Payments:"
        '
        'cboClassDed
        '
        Me.cboClassDed.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboClassDed.Items.AddRange(New Object() {"PPD", "CCD"})
        Me.cboClassDed.Location = New System.Drawing.Point(124, 52)
        Me.cboClassDed.Name = "cboClassDed"
        Me.cboClassDed.Size = New System.Drawing.Size(68, 21)
        Me.cboClassDed.TabIndex = 3
        '
        'frmCoModAdvDD
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(462, 440)
        Me.Controls.Add(Me.grpClass)
        Me.Controls.Add(Me.grpCompanyId)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.grpDescription)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmCoModAdvDD"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Company Setup - Advanced Direct Deposit Settings"
        Me.grpCompanyId.ResumeLayout(False)
        Me.grpDescription.ResumeLayout(False)
        Me.grpClass.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
