<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRmPayrollOptions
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
	Friend WithEvents grpWorkPeriod As System.Windows.Forms.GroupBox
	Friend WithEvents chkIncludeBeginDate As System.Windows.Forms.CheckBox
	Friend WithEvents chkIncludeEndDate As System.Windows.Forms.CheckBox
	Friend WithEvents grpLeave As System.Windows.Forms.GroupBox
	Friend WithEvents btnOK As System.Windows.Forms.Button
	Friend WithEvents btnCancel As System.Windows.Forms.Button
	Friend WithEvents btnHelp As System.Windows.Forms.Button
	Friend WithEvents grpDepartments As System.Windows.Forms.GroupBox
	Friend WithEvents chkIncludeDp As System.Windows.Forms.CheckBox
	Friend WithEvents chkIncludeLvUsed As System.Windows.Forms.CheckBox
	Friend WithEvents chkIncludeLvEarned As System.Windows.Forms.CheckBox
	Friend WithEvents grpSelection As System.Windows.Forms.GroupBox
	Friend WithEvents chkSelect As System.Windows.Forms.CheckBox
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Me.grpWorkPeriod = New System.Windows.Forms.GroupBox
		Me.chkIncludeEndDate = New System.Windows.Forms.CheckBox
		Me.chkIncludeBeginDate = New System.Windows.Forms.CheckBox
		Me.grpLeave = New System.Windows.Forms.GroupBox
		Me.chkIncludeLvUsed = New System.Windows.Forms.CheckBox
		Me.chkIncludeLvEarned = New System.Windows.Forms.CheckBox
		Me.btnOK = New System.Windows.Forms.Button
		Me.btnCancel = New System.Windows.Forms.Button
		Me.btnHelp = New System.Windows.Forms.Button
		Me.grpDepartments = New System.Windows.Forms.GroupBox
		Me.chkIncludeDp = New System.Windows.Forms.CheckBox
		Me.grpSelection = New System.Windows.Forms.GroupBox
		Me.chkSelect = New System.Windows.Forms.CheckBox
		Me.grpWorkPeriod.SuspendLayout()
		Me.grpLeave.SuspendLayout()
		Me.grpDepartments.SuspendLayout()
		Me.grpSelection.SuspendLayout()
		Me.SuspendLayout()
		'
		'grpWorkPeriod
		'
		Me.grpWorkPeriod.Controls.Add(Me.chkIncludeEndDate)
		Me.grpWorkPeriod.Controls.Add(Me.chkIncludeBeginDate)
		Me.grpWorkPeriod.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.grpWorkPeriod.Location = New System.Drawing.Point(24, 72)
		Me.grpWorkPeriod.Name = "grpWorkPeriod"
		Me.grpWorkPeriod.Size = New System.Drawing.Size(312, 68)
		Me.grpWorkPeriod.TabIndex = 1
		Me.grpWorkPeriod.TabStop = False
		Me.grpWorkPeriod.Text = "Work Period"
		'
		'chkIncludeEndDate
		'
		Me.chkIncludeEndDate.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.chkIncludeEndDate.Location = New System.Drawing.Point(20, 40)
		Me.chkIncludeEndDate.Name = "chkIncludeEndDate"
		Me.chkIncludeEndDate.Size = New System.Drawing.Size(236, 16)
		Me.chkIncludeEndDate.TabIndex = 1
		Me.chkIncludeEndDate.Text = "Include work period ending date."
		'
		'chkIncludeBeginDate
		'
		Me.chkIncludeBeginDate.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.chkIncludeBeginDate.Location = New System.Drawing.Point(20, 20)
		Me.chkIncludeBeginDate.Name = "chkIncludeBeginDate"
		Me.chkIncludeBeginDate.Size = New System.Drawing.Size(236, 16)
		Me.chkIncludeBeginDate.TabIndex = 0
		Me.chkIncludeBeginDate.Text = "Include work period beginning date."
		'
		'grpLeave
		'
		Me.grpLeave.Controls.Add(Me.chkIncludeLvUsed)
		Me.grpLeave.Controls.Add(Me.chkIncludeLvEarned)
		Me.grpLeave.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.grpLeave.Location = New System.Drawing.Point(24, 152)
		Me.grpLeave.Name = "grpLeave"
		Me.grpLeave.Size = New System.Drawing.Size(312, 68)
		Me.grpLeave.TabIndex = 2
		Me.grpLeave.TabStop = False
		Me.grpLeave.Text = "Leave"
		'
		'chkIncludeLvUsed
		'
		Me.chkIncludeLvUsed.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.chkIncludeLvUsed.Location = New System.Drawing.Point(20, 40)
		Me.chkIncludeLvUsed.Name = "chkIncludeLvUsed"
		Me.chkIncludeLvUsed.Size = New System.Drawing.Size(236, 16)
		Me.chkIncludeLvUsed.TabIndex = 1
		Me.chkIncludeLvUsed.Text = "Include leave used items."
		'
		'chkIncludeLvEarned
		'
		Me.chkIncludeLvEarned.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.chkIncludeLvEarned.Location = New System.Drawing.Point(20, 20)
		Me.chkIncludeLvEarned.Name = "chkIncludeLvEarned"
		Me.chkIncludeLvEarned.Size = New System.Drawing.Size(236, 16)
		Me.chkIncludeLvEarned.TabIndex = 0
		Me.chkIncludeLvEarned.Text = "Include leave earned items."
		'
		'btnOK
		'
		Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnOK.Location = New System.Drawing.Point(32, 300)
		Me.btnOK.Name = "btnOK"
		Me.btnOK.Size = New System.Drawing.Size(96, 24)
		Me.btnOK.TabIndex = 4
		Me.btnOK.Text = "OK"
		'
		'btnCancel
		'
		Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnCancel.Location = New System.Drawing.Point(136, 300)
		Me.btnCancel.Name = "btnCancel"
		Me.btnCancel.Size = New System.Drawing.Size(96, 24)
		Me.btnCancel.TabIndex = 5
		Me.btnCancel.Text = "Cancel"
		'
		'btnHelp
		'
		Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnHelp.Location = New System.Drawing.Point(240, 300)
		Me.btnHelp.Name = "btnHelp"
		Me.btnHelp.Size = New System.Drawing.Size(96, 24)
		Me.btnHelp.TabIndex = 6
		Me.btnHelp.Text = "Help"
		'
		'grpDepartments
		'
		Me.grpDepartments.Controls.Add(Me.chkIncludeDp)
		Me.grpDepartments.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.grpDepartments.Location = New System.Drawing.Point(24, 236)
		Me.grpDepartments.Name = "grpDepartments"
		Me.grpDepartments.Size = New System.Drawing.Size(312, 48)
		Me.grpDepartments.TabIndex = 3
		Me.grpDepartments.TabStop = False
		Me.grpDepartments.Text = "Departments"
		'
		'chkIncludeDp
		'
		Me.chkIncludeDp.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.chkIncludeDp.Location = New System.Drawing.Point(20, 20)
		Me.chkIncludeDp.Name = "chkIncludeDp"
		Me.chkIncludeDp.Size = New System.Drawing.Size(236, 16)
		Me.chkIncludeDp.TabIndex = 0
		Me.chkIncludeDp.Text = "Allow client to change the department."
		'
		'grpSelection
		'
		Me.grpSelection.Controls.Add(Me.chkSelect)
		Me.grpSelection.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.grpSelection.Location = New System.Drawing.Point(24, 12)
		Me.grpSelection.Name = "grpSelection"
		Me.grpSelection.Size = New System.Drawing.Size(312, 48)
		Me.grpSelection.TabIndex = 0
		Me.grpSelection.TabStop = False
		Me.grpSelection.Text = "Selection"
		'
		'chkSelect
		'
		Me.chkSelect.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.chkSelect.Location = New System.Drawing.Point(20, 20)
		Me.chkSelect.Name = "chkSelect"
		Me.chkSelect.Size = New System.Drawing.Size(236, 16)
		Me.chkSelect.TabIndex = 0
		Me.chkSelect.Text = "Select all employees by default."
		'
		'frmRmPayrollOptions
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.CancelButton = Me.btnCancel
		Me.ClientSize = New System.Drawing.Size(350, 344)
		Me.Controls.Add(Me.grpSelection)
		Me.Controls.Add(Me.grpDepartments)
		Me.Controls.Add(Me.btnHelp)
		Me.Controls.Add(Me.btnCancel)
		Me.Controls.Add(Me.btnOK)
		Me.Controls.Add(Me.grpLeave)
		Me.Controls.Add(Me.grpWorkPeriod)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
		Me.Name = "frmRmPayrollOptions"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = " Remote Payroll Options"
		Me.grpWorkPeriod.ResumeLayout(False)
		Me.grpLeave.ResumeLayout(False)
		Me.grpDepartments.ResumeLayout(False)
		Me.grpSelection.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub
End Class
