<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRpDP_Breakout_Setup
#Region "Windows Form Designer generated code "
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing AndAlso components IsNot Nothing Then
			components.Dispose()
		End If
		MyBase.Dispose(disposing)
	End Sub
	
	Private components As System.ComponentModel.IContainer
	
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.lstBreakout = New System.Windows.Forms.ListBox
		Me.lstAvailable = New System.Windows.Forms.ListBox
		Me.Label1 = New System.Windows.Forms.Label
		Me.lblBreakout = New System.Windows.Forms.Label
		Me.rptDown = New RenbeTix.Controls.RepeatButton
		Me.rptUp = New RenbeTix.Controls.RepeatButton
		Me.btnAdd = New System.Windows.Forms.Button
		Me.btnRemove = New System.Windows.Forms.Button
		Me.btnHelp = New System.Windows.Forms.Button
		Me.btnCancel = New System.Windows.Forms.Button
		Me.btnOK = New System.Windows.Forms.Button
		Me.SuspendLayout()
		'
		'lstBreakout
		'
		Me.lstBreakout.Location = New System.Drawing.Point(244, 32)
		Me.lstBreakout.Name = "lstBreakout"
		Me.lstBreakout.Size = New System.Drawing.Size(128, 82)
		Me.lstBreakout.TabIndex = 5
		'
		'lstAvailable
		'
		Me.lstAvailable.Location = New System.Drawing.Point(24, 32)
		Me.lstAvailable.Name = "lstAvailable"
		Me.lstAvailable.Size = New System.Drawing.Size(136, 82)
		Me.lstAvailable.TabIndex = 1
		'
		'Label1
		'
		Me.Label1.Location = New System.Drawing.Point(24, 16)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(132, 16)
		Me.Label1.TabIndex = 0
		Me.Label1.Text = "Available Items:"
		'
		'lblBreakout
		'
		Me.lblBreakout.Location = New System.Drawing.Point(244, 16)
		Me.lblBreakout.Name = "lblBreakout"
		Me.lblBreakout.Size = New System.Drawing.Size(128, 16)
		Me.lblBreakout.TabIndex = 4
		Me.lblBreakout.Text = "Current Breakout List:"
		'
		'rptDown
		'
		Me.rptDown.Location = New System.Drawing.Point(384, 80)
		Me.rptDown.Name = "rptDown"
		Me.rptDown.Orientation = RenbeTix.Support.cEnumB.Orientation.South
		Me.rptDown.Size = New System.Drawing.Size(20, 20)
		Me.rptDown.TabIndex = 7
		Me.rptDown.TabStop = False
		'
		'rptUp
		'
		Me.rptUp.Location = New System.Drawing.Point(384, 48)
		Me.rptUp.Name = "rptUp"
		Me.rptUp.Orientation = RenbeTix.Support.cEnumB.Orientation.North
		Me.rptUp.Size = New System.Drawing.Size(20, 20)
		Me.rptUp.TabIndex = 6
		Me.rptUp.TabStop = False
		'
		'btnAdd
		'
		Me.btnAdd.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnAdd.Location = New System.Drawing.Point(172, 44)
		Me.btnAdd.Name = "btnAdd"
		Me.btnAdd.Size = New System.Drawing.Size(60, 24)
		Me.btnAdd.TabIndex = 2
		Me.btnAdd.Text = "Add >"
		'
		'btnRemove
		'
		Me.btnRemove.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnRemove.Location = New System.Drawing.Point(172, 76)
		Me.btnRemove.Name = "btnRemove"
		Me.btnRemove.Size = New System.Drawing.Size(60, 24)
		Me.btnRemove.TabIndex = 3
		Me.btnRemove.Text = "Remove"
		'
		'btnHelp
		'
		Me.btnHelp.CausesValidation = False
		Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnHelp.Location = New System.Drawing.Point(308, 156)
		Me.btnHelp.Name = "btnHelp"
		Me.btnHelp.Size = New System.Drawing.Size(96, 24)
		Me.btnHelp.TabIndex = 10
		Me.btnHelp.Text = "Help"
		'
		'btnCancel
		'
		Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnCancel.Location = New System.Drawing.Point(204, 156)
		Me.btnCancel.Name = "btnCancel"
		Me.btnCancel.Size = New System.Drawing.Size(96, 24)
		Me.btnCancel.TabIndex = 9
		Me.btnCancel.Text = "Cancel"
		'
		'btnOK
		'
		Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnOK.Location = New System.Drawing.Point(100, 156)
		Me.btnOK.Name = "btnOK"
		Me.btnOK.Size = New System.Drawing.Size(96, 24)
		Me.btnOK.TabIndex = 8
		Me.btnOK.Text = "OK"
		'
		'frmRpDP_Breakout_Setup
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.CancelButton = Me.btnCancel
		Me.ClientSize = New System.Drawing.Size(426, 204)
		Me.Controls.Add(Me.btnHelp)
		Me.Controls.Add(Me.btnCancel)
		Me.Controls.Add(Me.btnOK)
		Me.Controls.Add(Me.btnRemove)
		Me.Controls.Add(Me.btnAdd)
		Me.Controls.Add(Me.rptDown)
		Me.Controls.Add(Me.rptUp)
		Me.Controls.Add(Me.lblBreakout)
		Me.Controls.Add(Me.Label1)
		Me.Controls.Add(Me.lstAvailable)
		Me.Controls.Add(Me.lstBreakout)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
		Me.Name = "frmRpDP_Breakout_Setup"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = " Department / Job Costing Report Breakout"
		Me.ResumeLayout(False)

	End Sub
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents rptDown As RenbeTix.Controls.RepeatButton
	Friend WithEvents rptUp As RenbeTix.Controls.RepeatButton
	Friend WithEvents btnAdd As System.Windows.Forms.Button
	Friend WithEvents btnHelp As System.Windows.Forms.Button
	Friend WithEvents btnCancel As System.Windows.Forms.Button
	Friend WithEvents btnOK As System.Windows.Forms.Button
	Friend WithEvents lstBreakout As System.Windows.Forms.ListBox
	Friend WithEvents lstAvailable As System.Windows.Forms.ListBox
	Friend WithEvents lblBreakout As System.Windows.Forms.Label
	Friend WithEvents btnRemove As System.Windows.Forms.Button
#End Region 
End Class
