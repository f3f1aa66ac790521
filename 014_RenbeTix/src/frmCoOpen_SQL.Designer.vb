Partial Class frmCoOpen_SQL
	Inherits System.Windows.Forms.Form
	
	  Friend WithEvents btnHelp As System.Windows.Forms.Button
	  Friend WithEvents lblDataBase As System.Windows.Forms.Label
	 Friend WithEvents btnOK As System.Windows.Forms.Button
	
	  Friend WithEvents txtDataBase As System.Windows.Forms.TextBox
	Friend WithEvents btnCancel As System.Windows.Forms.Button

	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not components Is Nothing Then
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
    Me.btnCancel = New System.Windows.Forms.Button
    Me.btnHelp = New System.Windows.Forms.Button
    Me.lblDataBase = New System.Windows.Forms.Label
    Me.txtDataBase = New System.Windows.Forms.TextBox
    Me.SuspendLayout()
    '
    'btnOK
    '
    Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnOK.Location = New System.Drawing.Point(148, 72)
    Me.btnOK.Name = "btnOK"
    Me.btnOK.Size = New System.Drawing.Size(96, 24)
    Me.btnOK.TabIndex = 2
    Me.btnOK.Text = "OK"
    '
    'btnCancel
    '
    Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnCancel.Location = New System.Drawing.Point(252, 72)
    Me.btnCancel.Name = "btnCancel"
    Me.btnCancel.Size = New System.Drawing.Size(96, 24)
    Me.btnCancel.TabIndex = 3
    Me.btnCancel.Text = "Cancel"
    '
    'btnHelp
    '
    Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnHelp.Location = New System.Drawing.Point(356, 72)
    Me.btnHelp.Name = "btnHelp"
    Me.btnHelp.Size = New System.Drawing.Size(96, 24)
    Me.btnHelp.TabIndex = 4
    Me.btnHelp.Text = "Help"
    '
    'lblDataBase
    '
    Me.lblDataBase.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblDataBase.Location = New System.Drawing.Point(20, 28)
    Me.lblDataBase.Name = "lblDataBase"
    Me.lblDataBase.Size = New System.Drawing.Size(88, 16)
    Me.lblDataBase.TabIndex = 0
    Me.lblDataBase.Text = "Database Name:"
    '
    'txtDataBase
    '
    Me.txtDataBase.Location = New System.Drawing.Point(112, 24)
    Me.txtDataBase.Name = "txtDataBase"
    Me.txtDataBase.Size = New System.Drawing.Size(340, 20)
    Me.txtDataBase.TabIndex = 1
    Me.txtDataBase.Text = ""
    '
    'frmCoOpen_SQL
    '
    Me.AcceptButton = Me.btnOK
    Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
    Me.CancelButton = Me.btnCancel
    Me.ClientSize = New System.Drawing.Size(474, 132)
    Me.Controls.Add(Me.txtDataBase)
    Me.Controls.Add(Me.lblDataBase)
    Me.Controls.Add(Me.btnHelp)
    Me.Controls.Add(Me.btnCancel)
    Me.Controls.Add(Me.btnOK)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
    Me.Name = "frmCoOpen_SQL"
    Me.ShowInTaskbar = False
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
    Me.Text = " Open Company - SQL Server"
    Me.ResumeLayout(False)

  End Sub

End Class
