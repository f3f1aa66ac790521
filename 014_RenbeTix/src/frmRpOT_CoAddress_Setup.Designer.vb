Partial Class frmRpOT_CoAddress_Setup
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
	Friend WithEvents pnlWorld As System.Windows.Forms.Panel
	Friend WithEvents scr As VScrollBar
	Friend WithEvents pnlPaper As System.Windows.Forms.Panel
	Friend WithEvents lblAddress As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.pnlWorld = New System.Windows.Forms.Panel
		Me.pnlPaper = New System.Windows.Forms.Panel
		Me.lblAddress = New System.Windows.Forms.Label
		Me.scr = New System.Windows.Forms.VScrollBar
		Me.btnOK = New System.Windows.Forms.Button
		Me.btnCancel = New System.Windows.Forms.Button
		Me.btnHelp = New System.Windows.Forms.Button
		Me.pnlWorld.SuspendLayout()
		Me.pnlPaper.SuspendLayout()
		Me.SuspendLayout()
		'
		'pnlWorld
		'
		Me.pnlWorld.BackColor = System.Drawing.Color.Gainsboro
		Me.pnlWorld.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.pnlWorld.Controls.Add(Me.pnlPaper)
		Me.pnlWorld.Controls.Add(Me.scr)
		Me.pnlWorld.Location = New System.Drawing.Point(16, 12)
		Me.pnlWorld.Name = "pnlWorld"
		Me.pnlWorld.Size = New System.Drawing.Size(720, 444)
		Me.pnlWorld.TabIndex = 0
		'
		'pnlPaper
		'
		Me.pnlPaper.BackColor = System.Drawing.Color.White
		Me.pnlPaper.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.pnlPaper.Controls.Add(Me.lblAddress)
		Me.pnlPaper.Location = New System.Drawing.Point(12, 12)
		Me.pnlPaper.Name = "pnlPaper"
		Me.pnlPaper.Size = New System.Drawing.Size(676, 880)
		Me.pnlPaper.TabIndex = 5
		'
		'lblAddress
		'
		Me.lblAddress.BackColor = System.Drawing.Color.LemonChiffon
		Me.lblAddress.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lblAddress.Location = New System.Drawing.Point(96, 72)
		Me.lblAddress.Name = "lblAddress"
		Me.lblAddress.Size = New System.Drawing.Size(236, 64)
		Me.lblAddress.TabIndex = 0
		'
		'scr
		'
		Me.scr.Dock = System.Windows.Forms.DockStyle.Right
		Me.scr.Location = New System.Drawing.Point(702, 0)
		Me.scr.Maximum = 800
		Me.scr.Name = "scr"
		Me.scr.Size = New System.Drawing.Size(16, 442)
		Me.scr.TabIndex = 4
		'
		'btnOK
		'
		Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnOK.Location = New System.Drawing.Point(432, 472)
		Me.btnOK.Name = "btnOK"
		Me.btnOK.Size = New System.Drawing.Size(96, 24)
		Me.btnOK.TabIndex = 1
		Me.btnOK.Text = "OK"
		'
		'btnCancel
		'
		Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnCancel.Location = New System.Drawing.Point(536, 472)
		Me.btnCancel.Name = "btnCancel"
		Me.btnCancel.Size = New System.Drawing.Size(96, 24)
		Me.btnCancel.TabIndex = 2
		Me.btnCancel.Text = "Cancel"
		'
		'btnHelp
		'
		Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnHelp.Location = New System.Drawing.Point(640, 472)
		Me.btnHelp.Name = "btnHelp"
		Me.btnHelp.Size = New System.Drawing.Size(96, 24)
		Me.btnHelp.TabIndex = 3
		Me.btnHelp.Text = "Help"
		'
		'frmRpOT_CoAddress_Setup
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.CancelButton = Me.btnCancel
		Me.ClientSize = New System.Drawing.Size(746, 512)
		Me.Controls.Add(Me.btnHelp)
		Me.Controls.Add(Me.btnCancel)
		Me.Controls.Add(Me.btnOK)
		Me.Controls.Add(Me.pnlWorld)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
		Me.Name = "frmRpOT_CoAddress_Setup"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = " Company Address Sheet Setup"
		Me.pnlWorld.ResumeLayout(False)
		Me.pnlPaper.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub

End Class
