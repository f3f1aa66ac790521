Partial Public Class frmRpPD_GLDept_SetupFinal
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

	Private components As System.ComponentModel.IContainer

	Friend WithEvents btnOK As System.Windows.Forms.Button
	Friend WithEvents btnCancel As System.Windows.Forms.Button
	Friend WithEvents btnHelp As System.Windows.Forms.Button
	Friend WithEvents lbl_Level2_Type As System.Windows.Forms.Label
	Friend WithEvents lbl_Level1_Type As System.Windows.Forms.Label
	Friend WithEvents lbl_Level0_Type As System.Windows.Forms.Label
	Friend WithEvents lbl_Level2 As System.Windows.Forms.Label
	Friend WithEvents lbl_Level1 As System.Windows.Forms.Label
	Friend WithEvents lbl_Level0 As System.Windows.Forms.Label
	Friend WithEvents lbl_Level3_Type As System.Windows.Forms.Label
	Friend WithEvents lbl_Level3 As System.Windows.Forms.Label
	Friend WithEvents grd As RenbeTix.Controls.Grid
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.grd = New RenbeTix.Controls.Grid()
		Me.btnOK = New System.Windows.Forms.Button()
		Me.btnCancel = New System.Windows.Forms.Button()
		Me.btnHelp = New System.Windows.Forms.Button()
		Me.lbl_Level2_Type = New System.Windows.Forms.Label()
		Me.lbl_Level1_Type = New System.Windows.Forms.Label()
		Me.lbl_Level0_Type = New System.Windows.Forms.Label()
		Me.lbl_Level2 = New System.Windows.Forms.Label()
		Me.lbl_Level1 = New System.Windows.Forms.Label()
		Me.lbl_Level0 = New System.Windows.Forms.Label()
		Me.lbl_Level3_Type = New System.Windows.Forms.Label()
		Me.lbl_Level3 = New System.Windows.Forms.Label()
		Me.SuspendLayout()
		'
		'grd
		'
		Me.grd.CalculatorOn = False
		Me.grd.Columns = 5
		Me.grd.IsDoubleHeading = False
		Me.grd.Location = New System.Drawing.Point(20, 76)
		Me.grd.Name = "grd"
		Me.grd.Rows = 1
		Me.grd.RowsVisible = 19
		Me.grd.Size = New System.Drawing.Size(310, 324)
		Me.grd.TabIndex = 0
		'
		'btnOK
		'
		Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.Popup
		Me.btnOK.Location = New System.Drawing.Point(356, 12)
		Me.btnOK.Name = "btnOK"
		Me.btnOK.Size = New System.Drawing.Size(96, 24)
		Me.btnOK.TabIndex = 1
		Me.btnOK.Text = "OK"
		'
		'btnCancel
		'
		Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
		Me.btnCancel.Location = New System.Drawing.Point(356, 44)
		Me.btnCancel.Name = "btnCancel"
		Me.btnCancel.Size = New System.Drawing.Size(96, 24)
		Me.btnCancel.TabIndex = 2
		Me.btnCancel.Text = "Cancel"
		'
		'btnHelp
		'
		Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.Popup
		Me.btnHelp.Location = New System.Drawing.Point(356, 76)
		Me.btnHelp.Name = "btnHelp"
		Me.btnHelp.Size = New System.Drawing.Size(96, 24)
		Me.btnHelp.TabIndex = 3
		Me.btnHelp.Text = "Help"
		'
		'lbl_Level2_Type
		'
		Me.lbl_Level2_Type.Location = New System.Drawing.Point(20, 44)
		Me.lbl_Level2_Type.Name = "lbl_Level2_Type"
		Me.lbl_Level2_Type.Size = New System.Drawing.Size(76, 16)
		Me.lbl_Level2_Type.TabIndex = 11
		'
		'lbl_Level1_Type
		'
		Me.lbl_Level1_Type.Location = New System.Drawing.Point(20, 28)
		Me.lbl_Level1_Type.Name = "lbl_Level1_Type"
		Me.lbl_Level1_Type.Size = New System.Drawing.Size(76, 16)
		Me.lbl_Level1_Type.TabIndex = 9
		'
		'lbl_Level0_Type
		'
		Me.lbl_Level0_Type.Location = New System.Drawing.Point(20, 12)
		Me.lbl_Level0_Type.Name = "lbl_Level0_Type"
		Me.lbl_Level0_Type.Size = New System.Drawing.Size(76, 16)
		Me.lbl_Level0_Type.TabIndex = 7
		'
		'lbl_Level2
		'
		Me.lbl_Level2.Location = New System.Drawing.Point(100, 44)
		Me.lbl_Level2.Name = "lbl_Level2"
		Me.lbl_Level2.Size = New System.Drawing.Size(252, 16)
		Me.lbl_Level2.TabIndex = 12
		'
		'lbl_Level1
		'
		Me.lbl_Level1.Location = New System.Drawing.Point(100, 28)
		Me.lbl_Level1.Name = "lbl_Level1"
		Me.lbl_Level1.Size = New System.Drawing.Size(252, 16)
		Me.lbl_Level1.TabIndex = 10
		'
		'lbl_Level0
		'
		Me.lbl_Level0.Location = New System.Drawing.Point(100, 12)
		Me.lbl_Level0.Name = "lbl_Level0"
		Me.lbl_Level0.Size = New System.Drawing.Size(252, 16)
		Me.lbl_Level0.TabIndex = 8
		'
		'lbl_Level3_Type
		'
		Me.lbl_Level3_Type.Location = New System.Drawing.Point(20, 60)
		Me.lbl_Level3_Type.Name = "lbl_Level3_Type"
		Me.lbl_Level3_Type.Size = New System.Drawing.Size(76, 16)
		Me.lbl_Level3_Type.TabIndex = 14
		'
		'lbl_Level3
		'
		Me.lbl_Level3.Location = New System.Drawing.Point(100, 60)
		Me.lbl_Level3.Name = "lbl_Level3"
		Me.lbl_Level3.Size = New System.Drawing.Size(252, 16)
		Me.lbl_Level3.TabIndex = 15
		'
		'frmRpPD_GLDept_SetupFinal
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.CancelButton = Me.btnCancel
		Me.ClientSize = New System.Drawing.Size(470, 420)
		Me.Controls.Add(Me.lbl_Level3_Type)
		Me.Controls.Add(Me.lbl_Level3)
		Me.Controls.Add(Me.lbl_Level2_Type)
		Me.Controls.Add(Me.lbl_Level1_Type)
		Me.Controls.Add(Me.lbl_Level0_Type)
		Me.Controls.Add(Me.lbl_Level2)
		Me.Controls.Add(Me.lbl_Level1)
		Me.Controls.Add(Me.lbl_Level0)
		Me.Controls.Add(Me.btnHelp)
		Me.Controls.Add(Me.btnCancel)
		Me.Controls.Add(Me.btnOK)
		Me.Controls.Add(Me.grd)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
		Me.Name = "frmRpPD_GLDept_SetupFinal"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = " General Ledger Report Account Setup"
		Me.ResumeLayout(False)

	End Sub

End Class
