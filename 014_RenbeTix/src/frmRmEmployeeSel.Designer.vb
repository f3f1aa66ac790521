Partial Class frmRmEmployeeSel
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

	Friend WithEvents btnEmProcess As System.Windows.Forms.Button
	Friend WithEvents btnEmDelete As System.Windows.Forms.Button
	Friend WithEvents lblEm As System.Windows.Forms.Label
	Friend WithEvents lsvEm As System.Windows.Forms.ListView
	Friend WithEvents colEmId As System.Windows.Forms.ColumnHeader
	Friend WithEvents colEmName As System.Windows.Forms.ColumnHeader
	Friend WithEvents colEmAvailability As System.Windows.Forms.ColumnHeader
	Friend WithEvents colEmStatus As System.Windows.Forms.ColumnHeader
	Friend WithEvents btnHelp As System.Windows.Forms.Button
	Friend WithEvents btnClose As System.Windows.Forms.Button
	Friend WithEvents pic As System.Windows.Forms.PictureBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.btnEmProcess = New System.Windows.Forms.Button
        Me.btnEmDelete = New System.Windows.Forms.Button
        Me.lblEm = New System.Windows.Forms.Label
        Me.lsvEm = New System.Windows.Forms.ListView
        Me.colEmId = New System.Windows.Forms.ColumnHeader
        Me.colEmName = New System.Windows.Forms.ColumnHeader
        Me.colEmAvailability = New System.Windows.Forms.ColumnHeader
        Me.colEmStatus = New System.Windows.Forms.ColumnHeader
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.pic = New System.Windows.Forms.PictureBox
        Me.SuspendLayout()
        '
        'btnEmProcess
        '
        Me.btnEmProcess.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnEmProcess.Location = New System.Drawing.Point(616, 20)
        Me.btnEmProcess.Name = "btnEmProcess"
        Me.btnEmProcess.Size = New System.Drawing.Size(96, 24)
        Me.btnEmProcess.TabIndex = 14
        Me.btnEmProcess.Text = "Add Employee"
        '
        'btnEmDelete
        '
        Me.btnEmDelete.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnEmDelete.Location = New System.Drawing.Point(616, 52)
        Me.btnEmDelete.Name = "btnEmDelete"
        Me.btnEmDelete.Size = New System.Drawing.Size(96, 24)
        Me.btnEmDelete.TabIndex = 13
        Me.btnEmDelete.Text = "Delete"
        '
        'lblEm
        '
        Me.lblEm.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblEm.Location = New System.Drawing.Point(96, 16)
        Me.lblEm.Name = "lblEm"
        Me.lblEm.Size = New System.Drawing.Size(104, 16)
        Me.lblEm.TabIndex = 12
        Me.lblEm.Text = "New Employees:"
        '
        'lsvEm
        '
        Me.lsvEm.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colEmId, Me.colEmName, Me.colEmAvailability, Me.colEmStatus})
        Me.lsvEm.FullRowSelect = True
        Me.lsvEm.HideSelection = False
        Me.lsvEm.Location = New System.Drawing.Point(92, 32)
        Me.lsvEm.Name = "lsvEm"
        Me.lsvEm.Size = New System.Drawing.Size(504, 232)
        Me.lsvEm.TabIndex = 11
        Me.lsvEm.View = System.Windows.Forms.View.Details
        '
        'colEmId
        '
        Me.colEmId.Width = 0
        '
        'colEmName
        '
        Me.colEmName.Text = "Name"
        Me.colEmName.Width = 240
        '
        'colEmAvailability
        '
        Me.colEmAvailability.Text = "Availability"
        Me.colEmAvailability.Width = 120
        '
        'colEmStatus
        '
        Me.colEmStatus.Text = "Status"
        Me.colEmStatus.Width = 120
        '
        'btnHelp
        '
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnHelp.Location = New System.Drawing.Point(616, 116)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 16
        Me.btnHelp.Text = "Help"
        '
        'btnClose
        '
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClose.Location = New System.Drawing.Point(616, 84)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(96, 24)
        Me.btnClose.TabIndex = 15
        Me.btnClose.Text = "Close"
        '
        'pic
        '
        Me.pic.BackColor = System.Drawing.Color.Transparent
        Me.pic.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pic.Location = New System.Drawing.Point(16, 16)
        Me.pic.Name = "pic"
        Me.pic.Size = New System.Drawing.Size(60, 72)
        Me.pic.TabIndex = 18
        Me.pic.TabStop = False
        '
        'frmRmEmployeeSel
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(726, 300)
        Me.Controls.Add(Me.pic)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnEmProcess)
        Me.Controls.Add(Me.btnEmDelete)
        Me.Controls.Add(Me.lblEm)
        Me.Controls.Add(Me.lsvEm)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmRmEmployeeSel"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " Remote Employee Data"
        Me.ResumeLayout(False)

    End Sub

End Class
