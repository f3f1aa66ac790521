Partial Public Class frmEmIncModShift
  Inherits System.Windows.Forms.Form

    Friend WithEvents chk As System.Windows.Forms.CheckBox
    Friend WithEvents lbl As System.Windows.Forms.Label
    Friend WithEvents lblThisIncome As System.Windows.Forms.Label
    Friend WithEvents txtThisIncome As System.Windows.Forms.TextBox
    Friend WithEvents grp As System.Windows.Forms.GroupBox
    Friend WithEvents rdoMultiply As System.Windows.Forms.RadioButton
    Friend WithEvents lblBaseIncome As System.Windows.Forms.Label
    Friend WithEvents cbo As System.Windows.Forms.ComboBox
    Friend WithEvents lblRate As System.Windows.Forms.Label
    Friend WithEvents txtRate As System.Windows.Forms.TextBox
    Friend WithEvents rdoAdd As System.Windows.Forms.RadioButton
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents txtMultiply As System.Windows.Forms.TextBox
    Friend WithEvents txtAdd As System.Windows.Forms.TextBox
    Friend WithEvents lblAdd As System.Windows.Forms.Label
    Friend WithEvents lblMultiply As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

  Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
    If disposing Then
      If Not (components Is Nothing) Then
        components.Dispose()
      End If
    End If
    MyBase.Dispose(disposing)
  End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
    Me.chk = New System.Windows.Forms.CheckBox
    Me.lbl = New System.Windows.Forms.Label
    Me.lblThisIncome = New System.Windows.Forms.Label
    Me.txtThisIncome = New System.Windows.Forms.TextBox
    Me.grp = New System.Windows.Forms.GroupBox
    Me.txtAdd = New System.Windows.Forms.TextBox
    Me.lblAdd = New System.Windows.Forms.Label
    Me.rdoAdd = New System.Windows.Forms.RadioButton
    Me.txtMultiply = New System.Windows.Forms.TextBox
    Me.lblMultiply = New System.Windows.Forms.Label
    Me.txtRate = New System.Windows.Forms.TextBox
    Me.lblRate = New System.Windows.Forms.Label
    Me.cbo = New System.Windows.Forms.ComboBox
    Me.lblBaseIncome = New System.Windows.Forms.Label
    Me.rdoMultiply = New System.Windows.Forms.RadioButton
    Me.btnOK = New System.Windows.Forms.Button
    Me.btnCancel = New System.Windows.Forms.Button
    Me.btnHelp = New System.Windows.Forms.Button
    Me.grp.SuspendLayout()
    Me.SuspendLayout()
    '
    'chk
    '
    Me.chk.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.chk.Location = New System.Drawing.Point(20, 16)
    Me.chk.Name = "chk"
    Me.chk.Size = New System.Drawing.Size(344, 12)
    Me.chk.TabIndex = 0
    Me.chk.Text = "Base the rate for this income on another income's rate.  When"
    '
    'lbl
    '
    Me.lbl.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lbl.Location = New System.Drawing.Point(38, 30)
    Me.lbl.Name = "lbl"
    Me.lbl.Size = New System.Drawing.Size(324, 32)
    Me.lbl.TabIndex = 1
    Me.lbl.Text = "the rate for the base income changes the rate for this income will automatically " & _
    "be updated."
    '
    'lblThisIncome
    '
    Me.lblThisIncome.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblThisIncome.Location = New System.Drawing.Point(20, 72)
    Me.lblThisIncome.Name = "lblThisIncome"
    Me.lblThisIncome.Size = New System.Drawing.Size(72, 16)
    Me.lblThisIncome.TabIndex = 2
    Me.lblThisIncome.Text = "This Income:"
    '
    'txtThisIncome
    '
    Me.txtThisIncome.Location = New System.Drawing.Point(96, 68)
    Me.txtThisIncome.Name = "txtThisIncome"
    Me.txtThisIncome.ReadOnly = True
    Me.txtThisIncome.Size = New System.Drawing.Size(268, 20)
    Me.txtThisIncome.TabIndex = 3
    Me.txtThisIncome.TabStop = False
    Me.txtThisIncome.Text = ""
    '
    'grp
    '
    Me.grp.Controls.Add(Me.txtAdd)
    Me.grp.Controls.Add(Me.lblAdd)
    Me.grp.Controls.Add(Me.rdoAdd)
    Me.grp.Controls.Add(Me.txtMultiply)
    Me.grp.Controls.Add(Me.lblMultiply)
    Me.grp.Controls.Add(Me.txtRate)
    Me.grp.Controls.Add(Me.lblRate)
    Me.grp.Controls.Add(Me.cbo)
    Me.grp.Controls.Add(Me.lblBaseIncome)
    Me.grp.Controls.Add(Me.rdoMultiply)
    Me.grp.Enabled = False
    Me.grp.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.grp.Location = New System.Drawing.Point(20, 104)
    Me.grp.Name = "grp"
    Me.grp.Size = New System.Drawing.Size(344, 200)
    Me.grp.TabIndex = 4
    Me.grp.TabStop = False
    '
    'txtAdd
    '
    Me.txtAdd.Enabled = False
    Me.txtAdd.Location = New System.Drawing.Point(132, 164)
    Me.txtAdd.Name = "txtAdd"
    Me.txtAdd.Size = New System.Drawing.Size(104, 20)
    Me.txtAdd.TabIndex = 9
    Me.txtAdd.Text = ""
    '
    'lblAdd
    '
    Me.lblAdd.Enabled = False
    Me.lblAdd.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblAdd.Location = New System.Drawing.Point(32, 168)
    Me.lblAdd.Name = "lblAdd"
    Me.lblAdd.Size = New System.Drawing.Size(100, 16)
    Me.lblAdd.TabIndex = 8
    Me.lblAdd.Text = "Additional Amount:"
    '
    'rdoAdd
    '
    Me.rdoAdd.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.rdoAdd.Location = New System.Drawing.Point(16, 144)
    Me.rdoAdd.Name = "rdoAdd"
    Me.rdoAdd.Size = New System.Drawing.Size(284, 16)
    Me.rdoAdd.TabIndex = 7
    Me.rdoAdd.Text = "Add an additional amount to the base income's rate."
    '
    'txtMultiply
    '
    Me.txtMultiply.Location = New System.Drawing.Point(132, 108)
    Me.txtMultiply.Name = "txtMultiply"
    Me.txtMultiply.Size = New System.Drawing.Size(104, 20)
    Me.txtMultiply.TabIndex = 6
    Me.txtMultiply.Text = ""
    '
    'lblMultiply
    '
    Me.lblMultiply.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblMultiply.Location = New System.Drawing.Point(32, 112)
    Me.lblMultiply.Name = "lblMultiply"
    Me.lblMultiply.Size = New System.Drawing.Size(92, 16)
    Me.lblMultiply.TabIndex = 5
    Me.lblMultiply.Text = "Multiplier:"
    '
    'txtRate
    '
    Me.txtRate.Location = New System.Drawing.Point(132, 45)
    Me.txtRate.Name = "txtRate"
    Me.txtRate.ReadOnly = True
    Me.txtRate.Size = New System.Drawing.Size(104, 20)
    Me.txtRate.TabIndex = 4
    Me.txtRate.TabStop = False
    Me.txtRate.Text = ""
    '
    'lblRate
    '
    Me.lblRate.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblRate.Location = New System.Drawing.Point(16, 48)
    Me.lblRate.Name = "lblRate"
    Me.lblRate.Size = New System.Drawing.Size(108, 16)
    Me.lblRate.TabIndex = 3
    Me.lblRate.Text = "Base Income's Rate:"
    '
    'cbo
    '
    Me.cbo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cbo.Location = New System.Drawing.Point(132, 20)
    Me.cbo.Name = "cbo"
    Me.cbo.Size = New System.Drawing.Size(192, 21)
    Me.cbo.TabIndex = 2
    '
    'lblBaseIncome
    '
    Me.lblBaseIncome.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblBaseIncome.Location = New System.Drawing.Point(16, 24)
    Me.lblBaseIncome.Name = "lblBaseIncome"
    Me.lblBaseIncome.Size = New System.Drawing.Size(108, 16)
    Me.lblBaseIncome.TabIndex = 1
    Me.lblBaseIncome.Text = "Base Income:"
    '
    'rdoMultiply
    '
    Me.rdoMultiply.Checked = True
    Me.rdoMultiply.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.rdoMultiply.Location = New System.Drawing.Point(16, 88)
    Me.rdoMultiply.Name = "rdoMultiply"
    Me.rdoMultiply.Size = New System.Drawing.Size(264, 16)
    Me.rdoMultiply.TabIndex = 0
    Me.rdoMultiply.TabStop = True
    Me.rdoMultiply.Text = "Apply a multiplier to the base income's rate."
    '
    'btnOK
    '
    Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnOK.Location = New System.Drawing.Point(388, 16)
    Me.btnOK.Name = "btnOK"
    Me.btnOK.Size = New System.Drawing.Size(96, 24)
    Me.btnOK.TabIndex = 5
    Me.btnOK.Text = "OK"
    '
    'btnCancel
    '
    Me.btnCancel.CausesValidation = False
    Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnCancel.Location = New System.Drawing.Point(388, 48)
    Me.btnCancel.Name = "btnCancel"
    Me.btnCancel.Size = New System.Drawing.Size(96, 24)
    Me.btnCancel.TabIndex = 6
    Me.btnCancel.Text = "Cancel"
    '
    'btnHelp
    '
    Me.btnHelp.CausesValidation = False
    Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnHelp.Location = New System.Drawing.Point(388, 80)
    Me.btnHelp.Name = "btnHelp"
    Me.btnHelp.Size = New System.Drawing.Size(96, 24)
    Me.btnHelp.TabIndex = 7
    Me.btnHelp.Text = "Help"
    '
    'frmEmIncModShift
    '
    Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
    Me.CancelButton = Me.btnCancel
    Me.ClientSize = New System.Drawing.Size(506, 328)
    Me.Controls.Add(Me.btnHelp)
    Me.Controls.Add(Me.btnCancel)
    Me.Controls.Add(Me.btnOK)
    Me.Controls.Add(Me.grp)
    Me.Controls.Add(Me.txtThisIncome)
    Me.Controls.Add(Me.lblThisIncome)
    Me.Controls.Add(Me.lbl)
    Me.Controls.Add(Me.chk)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
    Me.Name = "frmEmIncModShift"
    Me.ShowInTaskbar = False
    Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
    Me.Text = " Shift Differential"
    Me.grp.ResumeLayout(False)
    Me.ResumeLayout(False)

  End Sub

End Class
