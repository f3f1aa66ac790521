Partial Class frmRcFind
	Inherits System.Windows.Forms.Form

	' Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub

	' Required by the Windows Form Designer 
	Private components As System.ComponentModel.IContainer

	' NOTE: The following procedure is required by the Windows Form Designer 
	' It can be modified using the Windows Form Designer.  	
	' Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.lblSearch = New System.Windows.Forms.Label()
		Me.txtSearch = New System.Windows.Forms.TextBox()
		Me.btnSearch = New System.Windows.Forms.Button()
		Me.lsv = New System.Windows.Forms.ListView()
		Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader()
		Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader()
		Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader()
		Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader()
		Me.btnModify = New System.Windows.Forms.Button()
		Me.btnDelete = New System.Windows.Forms.Button()
		Me.btnClose = New System.Windows.Forms.Button()
		Me.btnHelp = New System.Windows.Forms.Button()
		Me.lblResults = New System.Windows.Forms.Label()
		Me.lblCount = New System.Windows.Forms.Label()
		Me.SuspendLayout()
		'
		'lblSearch
		'
		Me.lblSearch.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.lblSearch.Location = New System.Drawing.Point(20, 24)
		Me.lblSearch.Name = "lblSearch"
		Me.lblSearch.Size = New System.Drawing.Size(72, 16)
		Me.lblSearch.TabIndex = 0
		Me.lblSearch.Text = "Search For:"
		'
		'txtSearch
		'
		Me.txtSearch.Location = New System.Drawing.Point(96, 20)
		Me.txtSearch.Name = "txtSearch"
		Me.txtSearch.Size = New System.Drawing.Size(224, 20)
		Me.txtSearch.TabIndex = 1
		Me.txtSearch.Text = ""
		'
		'btnSearch
		'
		Me.btnSearch.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnSearch.Location = New System.Drawing.Point(332, 20)
		Me.btnSearch.Name = "btnSearch"
		Me.btnSearch.Size = New System.Drawing.Size(96, 24)
		Me.btnSearch.TabIndex = 2
		Me.btnSearch.Text = "Search"
		'
		'lsv
		'
		Me.lsv.BackColor = System.Drawing.SystemColors.Window
		Me.lsv.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4})
		Me.lsv.FullRowSelect = True
		Me.lsv.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
		Me.lsv.HideSelection = False
		Me.lsv.Location = New System.Drawing.Point(20, 80)
		Me.lsv.MultiSelect = False
		Me.lsv.Name = "lsv"
		Me.lsv.Size = New System.Drawing.Size(408, 156)
		Me.lsv.TabIndex = 3
		Me.lsv.View = System.Windows.Forms.View.Details
		'
		'ColumnHeader1
		'
		Me.ColumnHeader1.Text = "Status"
		Me.ColumnHeader1.Width = 50
		'
		'ColumnHeader2
		'
		Me.ColumnHeader2.Text = "Name"
		Me.ColumnHeader2.Width = 185
		'
		'ColumnHeader3
		'
		Me.ColumnHeader3.Text = "SSAN"
		Me.ColumnHeader3.Width = 80
		'
		'ColumnHeader4
		'
		Me.ColumnHeader4.Text = "Federal EIN"
		Me.ColumnHeader4.Width = 70
		'
		'btnModify
		'
		Me.btnModify.Enabled = False
		Me.btnModify.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnModify.Location = New System.Drawing.Point(20, 252)
		Me.btnModify.Name = "btnModify"
		Me.btnModify.Size = New System.Drawing.Size(96, 24)
		Me.btnModify.TabIndex = 4
		Me.btnModify.Text = "Modify"
		'
		'btnDelete
		'
		Me.btnDelete.Enabled = False
		Me.btnDelete.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnDelete.Location = New System.Drawing.Point(124, 252)
		Me.btnDelete.Name = "btnDelete"
		Me.btnDelete.Size = New System.Drawing.Size(96, 24)
		Me.btnDelete.TabIndex = 5
		Me.btnDelete.Text = "Delete"
		'
		'btnClose
		'
		Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnClose.Location = New System.Drawing.Point(228, 252)
		Me.btnClose.Name = "btnClose"
		Me.btnClose.Size = New System.Drawing.Size(96, 24)
		Me.btnClose.TabIndex = 6
		Me.btnClose.Text = "Close"
		'
		'btnHelp
		'
		Me.btnHelp.CausesValidation = False
		Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnHelp.Location = New System.Drawing.Point(332, 252)
		Me.btnHelp.Name = "btnHelp"
		Me.btnHelp.Size = New System.Drawing.Size(96, 24)
		Me.btnHelp.TabIndex = 7
		Me.btnHelp.Text = "Help"
		'
		'lblResults
		'
		Me.lblResults.BackColor = System.Drawing.SystemColors.Window
		Me.lblResults.Location = New System.Drawing.Point(76, 132)
		Me.lblResults.Name = "lblResults"
		Me.lblResults.Size = New System.Drawing.Size(300, 32)
		Me.lblResults.TabIndex = 8
		Me.lblResults.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.lblResults.Visible = False
		'
		'lblCount
		'
		Me.lblCount.Location = New System.Drawing.Point(364, 64)
		Me.lblCount.Name = "lblCount"
		Me.lblCount.Size = New System.Drawing.Size(64, 16)
		Me.lblCount.TabIndex = 9
		Me.lblCount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'frmRcFind
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.CancelButton = Me.btnClose
		Me.ClientSize = New System.Drawing.Size(450, 300)
		Me.Controls.Add(Me.lblCount)
		Me.Controls.Add(Me.lblResults)
		Me.Controls.Add(Me.btnHelp)
		Me.Controls.Add(Me.btnClose)
		Me.Controls.Add(Me.btnDelete)
		Me.Controls.Add(Me.btnModify)
		Me.Controls.Add(Me.lsv)
		Me.Controls.Add(Me.btnSearch)
		Me.Controls.Add(Me.txtSearch)
		Me.Controls.Add(Me.lblSearch)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
		Me.Name = "frmRcFind"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = " Find a Form 1099 Recipient"
		Me.ResumeLayout(False)

	End Sub

	Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
	Friend WithEvents lblCount As System.Windows.Forms.Label
	Friend WithEvents btnModify As System.Windows.Forms.Button
	Friend WithEvents lblResults As System.Windows.Forms.Label
	Friend WithEvents txtSearch As System.Windows.Forms.TextBox
	Friend WithEvents lblSearch As System.Windows.Forms.Label
	Friend WithEvents btnHelp As System.Windows.Forms.Button
	Friend WithEvents btnDelete As System.Windows.Forms.Button
	Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
	Friend WithEvents lsv As System.Windows.Forms.ListView
	Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
	Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
	Friend WithEvents btnSearch As System.Windows.Forms.Button
	Friend WithEvents btnClose As System.Windows.Forms.Button

End Class
