Partial Class frmPyModPermission

	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not (components Is Nothing) Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub

	Friend WithEvents lblName As System.Windows.Forms.Label
	Friend WithEvents txtName As System.Windows.Forms.TextBox
	Friend WithEvents btnCancel As System.Windows.Forms.Button
	Friend WithEvents btnHelp As System.Windows.Forms.Button
	Friend WithEvents lblBackArrow As System.Windows.Forms.Label
	Friend WithEvents lblNextArrow As System.Windows.Forms.Label
	Friend WithEvents lblBack As System.Windows.Forms.Label
	Friend WithEvents lblNext As System.Windows.Forms.Label
	Friend WithEvents btnBack As System.Windows.Forms.Button
	Friend WithEvents btnNext As System.Windows.Forms.Button
	Friend WithEvents lblWarning As System.Windows.Forms.Label
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.lblName = New System.Windows.Forms.Label()
		Me.txtName = New System.Windows.Forms.TextBox()
		Me.btnCancel = New System.Windows.Forms.Button()
		Me.btnHelp = New System.Windows.Forms.Button()
		Me.lblBackArrow = New System.Windows.Forms.Label()
		Me.lblNextArrow = New System.Windows.Forms.Label()
		Me.lblBack = New System.Windows.Forms.Label()
		Me.lblNext = New System.Windows.Forms.Label()
		Me.btnBack = New System.Windows.Forms.Button()
		Me.btnNext = New System.Windows.Forms.Button()
		Me.lblWarning = New System.Windows.Forms.Label()
		Me.SuspendLayout()
		'
		'lblName
		'
		Me.lblName.Location = New System.Drawing.Point(20, 24)
		Me.lblName.Name = "lblName"
		Me.lblName.Size = New System.Drawing.Size(68, 16)
		Me.lblName.TabIndex = 0
		Me.lblName.Text = "Employee:"
		'
		'txtName
		'
		Me.txtName.Location = New System.Drawing.Point(92, 20)
		Me.txtName.Name = "txtName"
		Me.txtName.ReadOnly = True
		Me.txtName.Size = New System.Drawing.Size(240, 20)
		Me.txtName.TabIndex = 1
		Me.txtName.TabStop = False
		Me.txtName.Text = ""
		'
		'btnCancel
		'
		Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnCancel.Location = New System.Drawing.Point(348, 20)
		Me.btnCancel.Name = "btnCancel"
		Me.btnCancel.Size = New System.Drawing.Size(96, 24)
		Me.btnCancel.TabIndex = 2
		Me.btnCancel.Text = "Cancel"
		'
		'btnHelp
		'
		Me.btnHelp.CausesValidation = False
		Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnHelp.Location = New System.Drawing.Point(348, 52)
		Me.btnHelp.Name = "btnHelp"
		Me.btnHelp.Size = New System.Drawing.Size(96, 24)
		Me.btnHelp.TabIndex = 3
		Me.btnHelp.Text = "Help"
		'
		'lblBackArrow
		'
		Me.lblBackArrow.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.lblBackArrow.Location = New System.Drawing.Point(320, 172)
		Me.lblBackArrow.Name = "lblBackArrow"
		Me.lblBackArrow.Size = New System.Drawing.Size(20, 16)
		Me.lblBackArrow.TabIndex = 21
		Me.lblBackArrow.Text = "-->"
		'
		'lblNextArrow
		'
		Me.lblNextArrow.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.lblNextArrow.Location = New System.Drawing.Point(320, 128)
		Me.lblNextArrow.Name = "lblNextArrow"
		Me.lblNextArrow.Size = New System.Drawing.Size(20, 16)
		Me.lblNextArrow.TabIndex = 19
		Me.lblNextArrow.Text = "-->"
		'
		'lblBack
		'
		Me.lblBack.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.lblBack.Location = New System.Drawing.Point(24, 168)
		Me.lblBack.Name = "lblBack"
		Me.lblBack.Size = New System.Drawing.Size(288, 28)
		Me.lblBack.TabIndex = 20
		Me.lblBack.Text = "Click this button to skip this employee and move back to the previous one."
		'
		'lblNext
		'
		Me.lblNext.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.lblNext.Location = New System.Drawing.Point(24, 124)
		Me.lblNext.Name = "lblNext"
		Me.lblNext.Size = New System.Drawing.Size(288, 28)
		Me.lblNext.TabIndex = 18
		Me.lblNext.Text = "Click this button to skip this employee and move to the next one."
		'
		'btnBack
		'
		Me.btnBack.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.btnBack.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnBack.Location = New System.Drawing.Point(348, 168)
		Me.btnBack.Name = "btnBack"
		Me.btnBack.Size = New System.Drawing.Size(96, 24)
		Me.btnBack.TabIndex = 23
		Me.btnBack.Text = "< Back"
		'
		'btnNext
		'
		Me.btnNext.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnNext.Location = New System.Drawing.Point(348, 124)
		Me.btnNext.Name = "btnNext"
		Me.btnNext.Size = New System.Drawing.Size(96, 24)
		Me.btnNext.TabIndex = 22
		Me.btnNext.Text = "Next >"
		'
		'lblWarning
		'
		Me.lblWarning.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.lblWarning.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblWarning.Location = New System.Drawing.Point(24, 60)
		Me.lblWarning.Name = "lblWarning"
		Me.lblWarning.Size = New System.Drawing.Size(308, 28)
		Me.lblWarning.TabIndex = 24
		Me.lblWarning.Text = "You do not have permission to enter or modify payroll data for this employee.  Se" & _
		"e your administrator."
		'
		'frmPyModPermission
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(466, 240)
		Me.Controls.Add(Me.lblWarning)
		Me.Controls.Add(Me.lblBackArrow)
		Me.Controls.Add(Me.lblNextArrow)
		Me.Controls.Add(Me.lblBack)
		Me.Controls.Add(Me.lblNext)
		Me.Controls.Add(Me.btnBack)
		Me.Controls.Add(Me.btnNext)
		Me.Controls.Add(Me.btnHelp)
		Me.Controls.Add(Me.btnCancel)
		Me.Controls.Add(Me.txtName)
		Me.Controls.Add(Me.lblName)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
		Me.Name = "frmPyModPermission"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = " No Permission"
		Me.ResumeLayout(False)

	End Sub

End Class
