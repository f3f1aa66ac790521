<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRpTX_LocalSel
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.cboShow = New System.Windows.Forms.ComboBox
		Me.lblShow = New System.Windows.Forms.Label
		Me.btnHelp = New System.Windows.Forms.Button
		Me.btnSetup = New System.Windows.Forms.Button
		Me.btnLayout = New System.Windows.Forms.Button
		Me.btnClose = New System.Windows.Forms.Button
		Me.btnOK = New System.Windows.Forms.Button
		Me.lst = New System.Windows.Forms.ListBox
		Me.SuspendLayout()
		'
		'cboShow
		'
		Me.cboShow.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboShow.Location = New System.Drawing.Point(121, 418)
		Me.cboShow.MaxDropDownItems = 50
		Me.cboShow.Name = "cboShow"
		Me.cboShow.Size = New System.Drawing.Size(176, 21)
		Me.cboShow.TabIndex = 10
		'
		'lblShow
		'
		Me.lblShow.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.lblShow.Location = New System.Drawing.Point(21, 422)
		Me.lblShow.Name = "lblShow"
		Me.lblShow.Size = New System.Drawing.Size(96, 16)
		Me.lblShow.TabIndex = 9
		Me.lblShow.Text = "Show Reports for:"
		'
		'btnHelp
		'
		Me.btnHelp.CausesValidation = False
		Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnHelp.Location = New System.Drawing.Point(525, 170)
		Me.btnHelp.Name = "btnHelp"
		Me.btnHelp.Size = New System.Drawing.Size(96, 24)
		Me.btnHelp.TabIndex = 15
		Me.btnHelp.Text = "Help"
		'
		'btnSetup
		'
		Me.btnSetup.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnSetup.Location = New System.Drawing.Point(525, 126)
		Me.btnSetup.Name = "btnSetup"
		Me.btnSetup.Size = New System.Drawing.Size(96, 24)
		Me.btnSetup.TabIndex = 14
		Me.btnSetup.Text = "Setup..."
		'
		'btnLayout
		'
		Me.btnLayout.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnLayout.Location = New System.Drawing.Point(525, 94)
		Me.btnLayout.Name = "btnLayout"
		Me.btnLayout.Size = New System.Drawing.Size(96, 24)
		Me.btnLayout.TabIndex = 13
		Me.btnLayout.Text = "Layout..."
		'
		'btnClose
		'
		Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnClose.Location = New System.Drawing.Point(525, 50)
		Me.btnClose.Name = "btnClose"
		Me.btnClose.Size = New System.Drawing.Size(96, 24)
		Me.btnClose.TabIndex = 12
		Me.btnClose.Text = "Close"
		'
		'btnOK
		'
		Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnOK.Location = New System.Drawing.Point(525, 18)
		Me.btnOK.Name = "btnOK"
		Me.btnOK.Size = New System.Drawing.Size(96, 24)
		Me.btnOK.TabIndex = 11
		Me.btnOK.Text = "OK"
		'
		'lst
		'
		Me.lst.Location = New System.Drawing.Point(21, 18)
		Me.lst.Name = "lst"
		Me.lst.Size = New System.Drawing.Size(480, 394)
		Me.lst.TabIndex = 8
		'
		'frmRpTX_LocalSel
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.CancelButton = Me.btnClose
		Me.ClientSize = New System.Drawing.Size(642, 456)
		Me.Controls.Add(Me.cboShow)
		Me.Controls.Add(Me.lblShow)
		Me.Controls.Add(Me.btnHelp)
		Me.Controls.Add(Me.btnSetup)
		Me.Controls.Add(Me.btnLayout)
		Me.Controls.Add(Me.btnClose)
		Me.Controls.Add(Me.btnOK)
		Me.Controls.Add(Me.lst)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
		Me.Name = "frmRpTX_LocalSel"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = " Local Tax Reports"
		Me.ResumeLayout(False)

	End Sub
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Friend WithEvents cboShow As System.Windows.Forms.ComboBox
	Friend WithEvents lblShow As System.Windows.Forms.Label
	Friend WithEvents btnHelp As System.Windows.Forms.Button
	Friend WithEvents btnSetup As System.Windows.Forms.Button
	Friend WithEvents btnClose As System.Windows.Forms.Button
	Friend WithEvents btnLayout As System.Windows.Forms.Button
	Friend WithEvents btnOK As System.Windows.Forms.Button
	Friend WithEvents lst As System.Windows.Forms.ListBox
#End Region
End Class
