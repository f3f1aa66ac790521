Partial Public Class frmInvNewTitle
	Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lst = New System.Windows.Forms.ListBox
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.grpEmployee = New System.Windows.Forms.GroupBox
        Me.cboCalc = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblIndent = New System.Windows.Forms.Label
        Me.cboIndent = New System.Windows.Forms.ComboBox
        Me.chkSSAN = New System.Windows.Forms.CheckBox
        Me.chkEmNo = New System.Windows.Forms.CheckBox
        Me.chkName = New System.Windows.Forms.CheckBox
        Me.btnAdvanced = New System.Windows.Forms.Button
        Me.grpEmployee.SuspendLayout()
        Me.SuspendLayout()
        '
        'lst
        '
        Me.lst.Location = New System.Drawing.Point(8, 8)
        Me.lst.Name = "lst"
        Me.lst.Size = New System.Drawing.Size(312, 251)
        Me.lst.TabIndex = 0
        '
        'btnOK
        '
        Me.btnOK.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(16, 268)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 1
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(224, 268)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "Cancel"
        '
        'grpEmployee
        '
        Me.grpEmployee.Controls.Add(Me.cboCalc)
        Me.grpEmployee.Controls.Add(Me.Label1)
        Me.grpEmployee.Controls.Add(Me.lblIndent)
        Me.grpEmployee.Controls.Add(Me.cboIndent)
        Me.grpEmployee.Controls.Add(Me.chkSSAN)
        Me.grpEmployee.Controls.Add(Me.chkEmNo)
        Me.grpEmployee.Controls.Add(Me.chkName)
        Me.grpEmployee.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpEmployee.Location = New System.Drawing.Point(8, 268)
        Me.grpEmployee.Name = "grpEmployee"
        Me.grpEmployee.Size = New System.Drawing.Size(312, 156)
        Me.grpEmployee.TabIndex = 3
        Me.grpEmployee.TabStop = False
        Me.grpEmployee.Text = "Add Employee To Invoice"
        '
        'cboCalc
        '
        Me.cboCalc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCalc.Location = New System.Drawing.Point(72, 118)
        Me.cboCalc.MaxDropDownItems = 50
        Me.cboCalc.Name = "cboCalc"
        Me.cboCalc.Size = New System.Drawing.Size(224, 21)
        Me.cboCalc.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 120)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 16)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Calculation:"
        '
        'lblIndent
        '
        Me.lblIndent.Location = New System.Drawing.Point(8, 96)
        Me.lblIndent.Name = "lblIndent"
        Me.lblIndent.Size = New System.Drawing.Size(64, 16)
        Me.lblIndent.TabIndex = 5
        Me.lblIndent.Text = "Indention:"
        '
        'cboIndent
        '
        Me.cboIndent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboIndent.Location = New System.Drawing.Point(72, 94)
        Me.cboIndent.MaxDropDownItems = 50
        Me.cboIndent.Name = "cboIndent"
        Me.cboIndent.Size = New System.Drawing.Size(40, 21)
        Me.cboIndent.TabIndex = 4
        '
        'chkSSAN
        '
        Me.chkSSAN.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkSSAN.Location = New System.Drawing.Point(8, 48)
        Me.chkSSAN.Name = "chkSSAN"
        Me.chkSSAN.Size = New System.Drawing.Size(192, 16)
        Me.chkSSAN.TabIndex = 2
        Me.chkSSAN.Text = "Include soical security number."
        '
        'chkEmNo
        '
        Me.chkEmNo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkEmNo.Location = New System.Drawing.Point(8, 72)
        Me.chkEmNo.Name = "chkEmNo"
        Me.chkEmNo.Size = New System.Drawing.Size(204, 16)
        Me.chkEmNo.TabIndex = 1
        Me.chkEmNo.Text = "Include employee number."
        '
        'chkName
        '
        Me.chkName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkName.Location = New System.Drawing.Point(8, 24)
        Me.chkName.Name = "chkName"
        Me.chkName.Size = New System.Drawing.Size(204, 16)
        Me.chkName.TabIndex = 0
        Me.chkName.Text = "Include employee name."
        '
        'btnAdvanced
        '
        Me.btnAdvanced.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
        Me.btnAdvanced.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnAdvanced.Location = New System.Drawing.Point(120, 268)
        Me.btnAdvanced.Name = "btnAdvanced"
        Me.btnAdvanced.Size = New System.Drawing.Size(96, 24)
        Me.btnAdvanced.TabIndex = 4
        Me.btnAdvanced.Text = "Advanced >>"
        '
        'frmInvNewTitle
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(330, 304)
        Me.Controls.Add(Me.btnAdvanced)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.grpEmployee)
        Me.Controls.Add(Me.lst)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmInvNewTitle"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " Add Another Item"
        Me.grpEmployee.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lst As System.Windows.Forms.ListBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents grpEmployee As System.Windows.Forms.GroupBox
    Friend WithEvents chkName As System.Windows.Forms.CheckBox
    Friend WithEvents chkSSAN As System.Windows.Forms.CheckBox
    Friend WithEvents cboIndent As System.Windows.Forms.ComboBox
    Friend WithEvents lblIndent As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chkEmNo As System.Windows.Forms.CheckBox
    Friend WithEvents cboCalc As System.Windows.Forms.ComboBox
    Friend WithEvents btnAdvanced As System.Windows.Forms.Button
End Class
