Partial Class frmMMStateTransmittalForms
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

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.btnOK = New System.Windows.Forms.Button
		Me.lst = New System.Windows.Forms.ListBox
		Me.btnClose = New System.Windows.Forms.Button
		Me.SuspendLayout()
		'
		'btnOK
		'
		Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnOK.Location = New System.Drawing.Point(180, 180)
		Me.btnOK.Name = "btnOK"
		Me.btnOK.Size = New System.Drawing.Size(96, 24)
		Me.btnOK.TabIndex = 0
		Me.btnOK.Text = "OK"
		'
		'lst
		'
		Me.lst.Location = New System.Drawing.Point(16, 16)
		Me.lst.Name = "lst"
		Me.lst.Size = New System.Drawing.Size(364, 147)
		Me.lst.TabIndex = 1
		'
		'btnClose
		'
		Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnClose.Location = New System.Drawing.Point(284, 180)
		Me.btnClose.Name = "btnClose"
		Me.btnClose.Size = New System.Drawing.Size(96, 24)
		Me.btnClose.TabIndex = 2
		Me.btnClose.Text = "Close"
		'
		'frmMMStateTransmittalForms
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.CancelButton = Me.btnClose
		Me.ClientSize = New System.Drawing.Size(400, 224)
		Me.Controls.Add(Me.btnClose)
		Me.Controls.Add(Me.lst)
		Me.Controls.Add(Me.btnOK)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
		Me.Name = "frmMMStateTransmittalForms"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = " State Magnetic Media Transmittal Forms"
		Me.ResumeLayout(False)

	End Sub

	Friend WithEvents btnOK As System.Windows.Forms.Button
	Friend WithEvents lst As System.Windows.Forms.ListBox
	Friend WithEvents btnClose As System.Windows.Forms.Button

End Class
