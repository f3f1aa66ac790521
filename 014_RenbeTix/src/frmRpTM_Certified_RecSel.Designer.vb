Option Strict Off
Option Explicit On

Partial Public Class frmRpTM_Certified_RecSel
	Inherits System.Windows.Forms.Form
	
	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	Friend WithEvents btnOK As System.Windows.Forms.Button
	Friend WithEvents btnCancel As System.Windows.Forms.Button
	Friend WithEvents btnHelp As System.Windows.Forms.Button
	Friend WithEvents txtTitle As System.Windows.Forms.TextBox
	Friend WithEvents lblTitle As System.Windows.Forms.Label
	Friend WithEvents lst As System.Windows.Forms.ListBox
	Friend WithEvents lnkSelect As System.Windows.Forms.LinkLabel
	Friend WithEvents lblMessage As System.Windows.Forms.Label
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.btnOK = New System.Windows.Forms.Button
		Me.btnCancel = New System.Windows.Forms.Button
		Me.btnHelp = New System.Windows.Forms.Button
		Me.txtTitle = New System.Windows.Forms.TextBox
		Me.lblTitle = New System.Windows.Forms.Label
		Me.lst = New System.Windows.Forms.ListBox
		Me.lnkSelect = New System.Windows.Forms.LinkLabel
		Me.lblMessage = New System.Windows.Forms.Label
		Me.SuspendLayout()
		'
		'btnOK
		'
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnOK.Location = New System.Drawing.Point(324, 20)
		Me.btnOK.Name = "btnOK"
		Me.btnOK.Size = New System.Drawing.Size(96, 24)
		Me.btnOK.TabIndex = 0
		Me.btnOK.Text = "OK"
		'
		'btnCancel
		'
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnCancel.Location = New System.Drawing.Point(324, 52)
		Me.btnCancel.Name = "btnCancel"
		Me.btnCancel.Size = New System.Drawing.Size(96, 24)
		Me.btnCancel.TabIndex = 1
		Me.btnCancel.Text = "Cancel"
		'
		'btnHelp
		'
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnHelp.Location = New System.Drawing.Point(324, 84)
		Me.btnHelp.Name = "btnHelp"
		Me.btnHelp.Size = New System.Drawing.Size(96, 24)
		Me.btnHelp.TabIndex = 2
		Me.btnHelp.Text = "Help"
		'
		'txtTitle
		'
		Me.txtTitle.Location = New System.Drawing.Point(76, 20)
		Me.txtTitle.Name = "txtTitle"
		Me.txtTitle.ReadOnly = True
		Me.txtTitle.Size = New System.Drawing.Size(228, 20)
		Me.txtTitle.TabIndex = 3
		Me.txtTitle.Text = ""
		'
		'lblTitle
		'
		Me.lblTitle.Location = New System.Drawing.Point(20, 24)
		Me.lblTitle.Name = "lblTitle"
		Me.lblTitle.Size = New System.Drawing.Size(52, 16)
		Me.lblTitle.TabIndex = 4
		Me.lblTitle.Text = "Project:"
		'
		'lst
		'
		Me.lst.Location = New System.Drawing.Point(20, 52)
		Me.lst.Name = "lst"
		Me.lst.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
		Me.lst.Size = New System.Drawing.Size(284, 355)
		Me.lst.TabIndex = 5
		'
		'lnkSelect
		'
        Me.lnkSelect.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.lnkSelect.Location = New System.Drawing.Point(268, 412)
		Me.lnkSelect.Name = "lnkSelect"
		Me.lnkSelect.Size = New System.Drawing.Size(36, 16)
		Me.lnkSelect.TabIndex = 9
		Me.lnkSelect.TabStop = True
		Me.lnkSelect.Text = "Select"
		'
		'lblMessage
		'
		Me.lblMessage.BackColor = System.Drawing.SystemColors.Window
        Me.lblMessage.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.lblMessage.Location = New System.Drawing.Point(48, 88)
		Me.lblMessage.Name = "lblMessage"
		Me.lblMessage.Size = New System.Drawing.Size(232, 96)
		Me.lblMessage.TabIndex = 10
		Me.lblMessage.Visible = False
		'
		'frmRpTM_Certified_RecSel
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.CancelButton = Me.btnCancel
		Me.ClientSize = New System.Drawing.Size(438, 440)
		Me.Controls.Add(Me.lnkSelect)
		Me.Controls.Add(Me.lblTitle)
		Me.Controls.Add(Me.txtTitle)
		Me.Controls.Add(Me.btnHelp)
		Me.Controls.Add(Me.btnCancel)
		Me.Controls.Add(Me.btnOK)
		Me.Controls.Add(Me.lblMessage)
		Me.Controls.Add(Me.lst)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
		Me.Name = "frmRpTM_Certified_RecSel"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = " Certified Payroll Records"
		Me.ResumeLayout(False)

	End Sub
End Class
