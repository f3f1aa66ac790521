Option Strict Off
Option Explicit On

Partial Class frmCkActModMICRAdv
	Inherits System.Windows.Forms.Form
	
	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub
	Friend WithEvents grpCountry As System.Windows.Forms.GroupBox
	Friend WithEvents lblCountry As System.Windows.Forms.Label
	Friend WithEvents chkCountry As System.Windows.Forms.CheckBox
	Friend WithEvents txtCountry As System.Windows.Forms.TextBox
	Friend WithEvents grpOnUs As System.Windows.Forms.GroupBox
	Friend WithEvents lblOnUsStart As System.Windows.Forms.Label
	Friend WithEvents txtOnUsStart As System.Windows.Forms.TextBox
	Friend WithEvents chkOnUs As System.Windows.Forms.CheckBox
	Friend WithEvents rdoTrailing As System.Windows.Forms.RadioButton
	Friend WithEvents btnHelp As System.Windows.Forms.Button
	Friend WithEvents btnCancel As System.Windows.Forms.Button
	Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents rdoLeading As System.Windows.Forms.RadioButton
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.grpCountry = New System.Windows.Forms.GroupBox
        Me.lblCountry = New System.Windows.Forms.Label
        Me.chkCountry = New System.Windows.Forms.CheckBox
        Me.txtCountry = New System.Windows.Forms.TextBox
        Me.grpOnUs = New System.Windows.Forms.GroupBox
        Me.rdoTrailing = New System.Windows.Forms.RadioButton
        Me.rdoLeading = New System.Windows.Forms.RadioButton
        Me.chkOnUs = New System.Windows.Forms.CheckBox
        Me.txtOnUsStart = New System.Windows.Forms.TextBox
        Me.lblOnUsStart = New System.Windows.Forms.Label
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.grpCountry.SuspendLayout()
        Me.grpOnUs.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpCountry
        '
        Me.grpCountry.Controls.Add(Me.lblCountry)
        Me.grpCountry.Controls.Add(Me.chkCountry)
        Me.grpCountry.Controls.Add(Me.txtCountry)
        Me.grpCountry.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpCountry.Location = New System.Drawing.Point(20, 16)
        Me.grpCountry.Name = "grpCountry"
        Me.grpCountry.Size = New System.Drawing.Size(368, 84)
        Me.grpCountry.TabIndex = 0
        Me.grpCountry.TabStop = False
        Me.grpCountry.Text = "Country"
        '
        'lblCountry
        '
        Me.lblCountry.Enabled = False
        Me.lblCountry.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCountry.Location = New System.Drawing.Point(16, 52)
        Me.lblCountry.Name = "lblCountry"
        Me.lblCountry.Size = New System.Drawing.Size(104, 16)
        Me.lblCountry.TabIndex = 1
        Me.lblCountry.Text = "Country:"
        '
        'chkCountry
        '
        Me.chkCountry.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkCountry.Location = New System.Drawing.Point(16, 24)
        Me.chkCountry.Name = "chkCountry"
        Me.chkCountry.Size = New System.Drawing.Size(324, 16)
        Me.chkCountry.TabIndex = 0
        Me.chkCountry.Text = "Include the country when printing the bank's address."
        '
        'txtCountry
        '
        Me.txtCountry.Enabled = False
        Me.txtCountry.Location = New System.Drawing.Point(124, 48)
        Me.txtCountry.MaxLength = 30
        Me.txtCountry.Name = "txtCountry"
        Me.txtCountry.Size = New System.Drawing.Size(216, 20)
        Me.txtCountry.TabIndex = 2
        Me.txtCountry.Text = ""
        '
        'grpOnUs
        '
        Me.grpOnUs.Controls.Add(Me.rdoTrailing)
        Me.grpOnUs.Controls.Add(Me.rdoLeading)
        Me.grpOnUs.Controls.Add(Me.chkOnUs)
        Me.grpOnUs.Controls.Add(Me.txtOnUsStart)
        Me.grpOnUs.Controls.Add(Me.lblOnUsStart)
        Me.grpOnUs.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpOnUs.Location = New System.Drawing.Point(20, 116)
        Me.grpOnUs.Name = "grpOnUs"
        Me.grpOnUs.Size = New System.Drawing.Size(368, 136)
        Me.grpOnUs.TabIndex = 2
        Me.grpOnUs.TabStop = False
        Me.grpOnUs.Text = "On-Us Options"
        '
        'rdoTrailing
        '
        Me.rdoTrailing.Enabled = False
        Me.rdoTrailing.Location = New System.Drawing.Point(36, 92)
        Me.rdoTrailing.Name = "rdoTrailing"
        Me.rdoTrailing.Size = New System.Drawing.Size(160, 20)
        Me.rdoTrailing.TabIndex = 4
        Me.rdoTrailing.Text = "Trailing check number."
        '
        'rdoLeading
        '
        Me.rdoLeading.Enabled = False
        Me.rdoLeading.Location = New System.Drawing.Point(36, 68)
        Me.rdoLeading.Name = "rdoLeading"
        Me.rdoLeading.Size = New System.Drawing.Size(160, 20)
        Me.rdoLeading.TabIndex = 3
        Me.rdoLeading.Text = "Leading check number."
        '
        'chkOnUs
        '
        Me.chkOnUs.Location = New System.Drawing.Point(16, 48)
        Me.chkOnUs.Name = "chkOnUs"
        Me.chkOnUs.Size = New System.Drawing.Size(304, 16)
        Me.chkOnUs.TabIndex = 2
        Me.chkOnUs.Text = "Include the check number in the On-Us field."
        '
        'txtOnUsStart
        '
        Me.txtOnUsStart.Location = New System.Drawing.Point(124, 20)
        Me.txtOnUsStart.MaxLength = 2
        Me.txtOnUsStart.Name = "txtOnUsStart"
        Me.txtOnUsStart.Size = New System.Drawing.Size(48, 20)
        Me.txtOnUsStart.TabIndex = 1
        Me.txtOnUsStart.Text = ""
        '
        'lblOnUsStart
        '
        Me.lblOnUsStart.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblOnUsStart.Location = New System.Drawing.Point(16, 24)
        Me.lblOnUsStart.Name = "lblOnUsStart"
        Me.lblOnUsStart.Size = New System.Drawing.Size(104, 16)
        Me.lblOnUsStart.TabIndex = 0
        Me.lblOnUsStart.Text = "On-Us Start Position:"
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(292, 268)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 0
        Me.btnHelp.Text = "Help"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(188, 268)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(84, 268)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 3
        Me.btnOK.Text = "OK"
        '
        'frmCkActModMICRAdv
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(410, 312)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.grpOnUs)
        Me.Controls.Add(Me.grpCountry)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmCkActModMICRAdv"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = " MICR Setup - Advanced Options"
        Me.grpCountry.ResumeLayout(False)
        Me.grpOnUs.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
