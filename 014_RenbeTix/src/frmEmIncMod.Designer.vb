Option Strict On
Option Explicit On

Partial Public Class frmEmIncMod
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents txtTitle As System.Windows.Forms.TextBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnShift As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents lblCalculation As System.Windows.Forms.Label
    Friend WithEvents lblRate As System.Windows.Forms.Label
    Friend WithEvents txtRate As System.Windows.Forms.TextBox
    Friend WithEvents grp As System.Windows.Forms.GroupBox
    Friend WithEvents rdoOne As System.Windows.Forms.RadioButton
    Friend WithEvents rdoAll As System.Windows.Forms.RadioButton
    Friend WithEvents chkAllCalculation As System.Windows.Forms.CheckBox
    Friend WithEvents chkAllRate As System.Windows.Forms.CheckBox
    Friend WithEvents chkAllConfiguration As System.Windows.Forms.CheckBox
    Friend WithEvents txtEmployee As System.Windows.Forms.TextBox
    Friend WithEvents lblEmployee As System.Windows.Forms.Label
    Friend WithEvents lblListBox As System.Windows.Forms.Label
    Friend WithEvents cboCalculation As System.Windows.Forms.ComboBox
    Friend WithEvents chkAllShift As System.Windows.Forms.CheckBox
    Friend WithEvents lst As System.Windows.Forms.CheckedListBox
    Friend WithEvents txtAmount As System.Windows.Forms.TextBox
    Friend WithEvents lblAmount As System.Windows.Forms.Label
    Friend WithEvents lblDateRaise As System.Windows.Forms.Label
    Friend WithEvents dtpDateRaise As RenbeTix.Controls.DatePicker
    Friend WithEvents btnToday As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblTitle = New System.Windows.Forms.Label
        Me.txtTitle = New System.Windows.Forms.TextBox
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnShift = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.lblCalculation = New System.Windows.Forms.Label
        Me.cboCalculation = New System.Windows.Forms.ComboBox
        Me.lblRate = New System.Windows.Forms.Label
        Me.txtRate = New System.Windows.Forms.TextBox
        Me.grp = New System.Windows.Forms.GroupBox
        Me.chkAllShift = New System.Windows.Forms.CheckBox
        Me.chkAllConfiguration = New System.Windows.Forms.CheckBox
        Me.chkAllRate = New System.Windows.Forms.CheckBox
        Me.chkAllCalculation = New System.Windows.Forms.CheckBox
        Me.rdoAll = New System.Windows.Forms.RadioButton
        Me.rdoOne = New System.Windows.Forms.RadioButton
        Me.txtEmployee = New System.Windows.Forms.TextBox
        Me.lblEmployee = New System.Windows.Forms.Label
        Me.lblListBox = New System.Windows.Forms.Label
        Me.lst = New System.Windows.Forms.CheckedListBox
        Me.txtAmount = New System.Windows.Forms.TextBox
        Me.lblAmount = New System.Windows.Forms.Label
        Me.lblDateRaise = New System.Windows.Forms.Label
        Me.dtpDateRaise = New RenbeTix.Controls.DatePicker
        Me.btnToday = New System.Windows.Forms.Button
        Me.grp.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblTitle
        '
        Me.lblTitle.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTitle.Location = New System.Drawing.Point(20, 48)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(60, 16)
        Me.lblTitle.TabIndex = 2
        Me.lblTitle.Text = "Income:"
        '
        'txtTitle
        '
        Me.txtTitle.Location = New System.Drawing.Point(88, 44)
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.ReadOnly = True
        Me.txtTitle.Size = New System.Drawing.Size(196, 20)
        Me.txtTitle.TabIndex = 3
        Me.txtTitle.TabStop = False
        Me.txtTitle.Text = ""
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(456, 16)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 16
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.CausesValidation = False
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(456, 48)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 17
        Me.btnCancel.Text = "Cancel"
        '
        'btnShift
        '
        Me.btnShift.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnShift.Location = New System.Drawing.Point(456, 80)
        Me.btnShift.Name = "btnShift"
        Me.btnShift.Size = New System.Drawing.Size(96, 24)
        Me.btnShift.TabIndex = 19
        Me.btnShift.Text = "Shift Differential..."
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(456, 112)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 20
        Me.btnHelp.Text = "Help"
        '
        'lblCalculation
        '
        Me.lblCalculation.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCalculation.Location = New System.Drawing.Point(20, 76)
        Me.lblCalculation.Name = "lblCalculation"
        Me.lblCalculation.Size = New System.Drawing.Size(64, 16)
        Me.lblCalculation.TabIndex = 4
        Me.lblCalculation.Text = "Calculation:"
        '
        'cboCalculation
        '
        Me.cboCalculation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCalculation.Location = New System.Drawing.Point(88, 72)
        Me.cboCalculation.Name = "cboCalculation"
        Me.cboCalculation.Size = New System.Drawing.Size(196, 21)
        Me.cboCalculation.TabIndex = 5
        '
        'lblRate
        '
        Me.lblRate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblRate.Location = New System.Drawing.Point(20, 104)
        Me.lblRate.Name = "lblRate"
        Me.lblRate.Size = New System.Drawing.Size(64, 16)
        Me.lblRate.TabIndex = 6
        Me.lblRate.Text = "Rate:"
        '
        'txtRate
        '
        Me.txtRate.Location = New System.Drawing.Point(88, 100)
        Me.txtRate.MaxLength = 12
        Me.txtRate.Name = "txtRate"
        Me.txtRate.Size = New System.Drawing.Size(64, 20)
        Me.txtRate.TabIndex = 7
        Me.txtRate.Text = ""
        '
        'grp
        '
        Me.grp.Controls.Add(Me.chkAllShift)
        Me.grp.Controls.Add(Me.chkAllConfiguration)
        Me.grp.Controls.Add(Me.chkAllRate)
        Me.grp.Controls.Add(Me.chkAllCalculation)
        Me.grp.Controls.Add(Me.rdoAll)
        Me.grp.Controls.Add(Me.rdoOne)
        Me.grp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grp.Location = New System.Drawing.Point(300, 172)
        Me.grp.Name = "grp"
        Me.grp.Size = New System.Drawing.Size(252, 177)
        Me.grp.TabIndex = 15
        Me.grp.TabStop = False
        '
        'chkAllShift
        '
        Me.chkAllShift.Enabled = False
        Me.chkAllShift.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkAllShift.Location = New System.Drawing.Point(24, 136)
        Me.chkAllShift.Name = "chkAllShift"
        Me.chkAllShift.Size = New System.Drawing.Size(212, 16)
        Me.chkAllShift.TabIndex = 5
        Me.chkAllShift.Text = "Apply shift differential to all employees."
        '
        'chkAllConfiguration
        '
        Me.chkAllConfiguration.Enabled = False
        Me.chkAllConfiguration.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkAllConfiguration.Location = New System.Drawing.Point(24, 116)
        Me.chkAllConfiguration.Name = "chkAllConfiguration"
        Me.chkAllConfiguration.Size = New System.Drawing.Size(212, 16)
        Me.chkAllConfiguration.TabIndex = 4
        Me.chkAllConfiguration.Text = "Apply tax configuration to all employees."
        '
        'chkAllRate
        '
        Me.chkAllRate.Enabled = False
        Me.chkAllRate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkAllRate.Location = New System.Drawing.Point(24, 96)
        Me.chkAllRate.Name = "chkAllRate"
        Me.chkAllRate.Size = New System.Drawing.Size(212, 16)
        Me.chkAllRate.TabIndex = 3
        Me.chkAllRate.Text = "Apply rate/amount to all employees."
        '
        'chkAllCalculation
        '
        Me.chkAllCalculation.Enabled = False
        Me.chkAllCalculation.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkAllCalculation.Location = New System.Drawing.Point(24, 76)
        Me.chkAllCalculation.Name = "chkAllCalculation"
        Me.chkAllCalculation.Size = New System.Drawing.Size(212, 16)
        Me.chkAllCalculation.TabIndex = 2
        Me.chkAllCalculation.Text = "Apply calculation to all employees."
        '
        'rdoAll
        '
        Me.rdoAll.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoAll.Location = New System.Drawing.Point(12, 48)
        Me.rdoAll.Name = "rdoAll"
        Me.rdoAll.Size = New System.Drawing.Size(224, 16)
        Me.rdoAll.TabIndex = 1
        Me.rdoAll.Text = "Apply changes to all employees."
        '
        'rdoOne
        '
        Me.rdoOne.Checked = True
        Me.rdoOne.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoOne.Location = New System.Drawing.Point(12, 24)
        Me.rdoOne.Name = "rdoOne"
        Me.rdoOne.Size = New System.Drawing.Size(224, 16)
        Me.rdoOne.TabIndex = 0
        Me.rdoOne.TabStop = True
        Me.rdoOne.Text = "Apply changes to this employee only."
        '
        'txtEmployee
        '
        Me.txtEmployee.Location = New System.Drawing.Point(88, 16)
        Me.txtEmployee.Name = "txtEmployee"
        Me.txtEmployee.ReadOnly = True
        Me.txtEmployee.Size = New System.Drawing.Size(196, 20)
        Me.txtEmployee.TabIndex = 1
        Me.txtEmployee.TabStop = False
        Me.txtEmployee.Text = ""
        '
        'lblEmployee
        '
        Me.lblEmployee.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblEmployee.Location = New System.Drawing.Point(20, 20)
        Me.lblEmployee.Name = "lblEmployee"
        Me.lblEmployee.Size = New System.Drawing.Size(60, 16)
        Me.lblEmployee.TabIndex = 0
        Me.lblEmployee.Text = "Employee:"
        '
        'lblListBox
        '
        Me.lblListBox.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblListBox.Location = New System.Drawing.Point(20, 160)
        Me.lblListBox.Name = "lblListBox"
        Me.lblListBox.Size = New System.Drawing.Size(216, 16)
        Me.lblListBox.TabIndex = 13
        Me.lblListBox.Text = "This income will be subject to:"
        '
        'lst
        '
        Me.lst.CheckOnClick = True
        Me.lst.Location = New System.Drawing.Point(20, 176)
        Me.lst.Name = "lst"
        Me.lst.Size = New System.Drawing.Size(264, 169)
        Me.lst.TabIndex = 14
        '
        'txtAmount
        '
        Me.txtAmount.Location = New System.Drawing.Point(212, 100)
        Me.txtAmount.MaxLength = 12
        Me.txtAmount.Name = "txtAmount"
        Me.txtAmount.Size = New System.Drawing.Size(72, 20)
        Me.txtAmount.TabIndex = 9
        Me.txtAmount.Text = ""
        Me.txtAmount.Visible = False
        '
        'lblAmount
        '
        Me.lblAmount.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblAmount.Location = New System.Drawing.Point(164, 104)
        Me.lblAmount.Name = "lblAmount"
        Me.lblAmount.Size = New System.Drawing.Size(44, 16)
        Me.lblAmount.TabIndex = 8
        Me.lblAmount.Text = "Amount:"
        Me.lblAmount.Visible = False
        '
        'lblDateRaise
        '
        Me.lblDateRaise.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDateRaise.Location = New System.Drawing.Point(20, 132)
        Me.lblDateRaise.Name = "lblDateRaise"
        Me.lblDateRaise.Size = New System.Drawing.Size(64, 16)
        Me.lblDateRaise.TabIndex = 10
        Me.lblDateRaise.Text = "Last Raise:"
        '
        'dtpDateRaise
        '
        Me.dtpDateRaise.Location = New System.Drawing.Point(88, 128)
        Me.dtpDateRaise.Name = "dtpDateRaise"
        Me.dtpDateRaise.Size = New System.Drawing.Size(136, 20)
        Me.dtpDateRaise.TabIndex = 11
        Me.dtpDateRaise.Value = New Date(1753, 1, 1, 0, 0, 0, 0)
        '
        'btnToday
        '
        Me.btnToday.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnToday.Location = New System.Drawing.Point(228, 128)
        Me.btnToday.Name = "btnToday"
        Me.btnToday.Size = New System.Drawing.Size(56, 20)
        Me.btnToday.TabIndex = 12
        Me.btnToday.TabStop = False
        Me.btnToday.Text = "Today"
        '
        'frmEmIncMod
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(570, 364)
        Me.Controls.Add(Me.btnToday)
        Me.Controls.Add(Me.dtpDateRaise)
        Me.Controls.Add(Me.lblDateRaise)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.txtAmount)
        Me.Controls.Add(Me.lblAmount)
        Me.Controls.Add(Me.lst)
        Me.Controls.Add(Me.lblListBox)
        Me.Controls.Add(Me.txtEmployee)
        Me.Controls.Add(Me.lblEmployee)
        Me.Controls.Add(Me.grp)
        Me.Controls.Add(Me.txtRate)
        Me.Controls.Add(Me.lblRate)
        Me.Controls.Add(Me.cboCalculation)
        Me.Controls.Add(Me.lblCalculation)
        Me.Controls.Add(Me.btnShift)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.txtTitle)
        Me.Controls.Add(Me.lblTitle)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmEmIncMod"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Modify Income"
        Me.grp.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
