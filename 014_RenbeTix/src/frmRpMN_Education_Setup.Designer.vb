Option Strict Off
Option Explicit On
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmRpMN_Education_Setup
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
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
	Friend WithEvents chkIncludeStart As System.Windows.Forms.CheckBox
	Friend WithEvents chkIncludeComplete As System.Windows.Forms.CheckBox
	Friend WithEvents rdoSortEmployee As System.Windows.Forms.RadioButton
	Friend WithEvents rdoSortStart As System.Windows.Forms.RadioButton
	Friend WithEvents rdoSortComplete As System.Windows.Forms.RadioButton
	Friend WithEvents rdoSortExpire As System.Windows.Forms.RadioButton
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	Friend WithEvents btnOK As System.Windows.Forms.Button
  Friend WithEvents btnCancel As System.Windows.Forms.Button
  Friend WithEvents rdoSortCourse As System.Windows.Forms.RadioButton
  Friend WithEvents chkIncludeExpire As System.Windows.Forms.CheckBox
	Friend WithEvents btnHelp As System.Windows.Forms.Button
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
    Me.chkIncludeStart = New System.Windows.Forms.CheckBox
    Me.chkIncludeComplete = New System.Windows.Forms.CheckBox
    Me.chkIncludeExpire = New System.Windows.Forms.CheckBox
    Me.rdoSortEmployee = New System.Windows.Forms.RadioButton
    Me.rdoSortStart = New System.Windows.Forms.RadioButton
    Me.rdoSortComplete = New System.Windows.Forms.RadioButton
    Me.rdoSortExpire = New System.Windows.Forms.RadioButton
    Me.btnOK = New System.Windows.Forms.Button
    Me.btnCancel = New System.Windows.Forms.Button
    Me.rdoSortCourse = New System.Windows.Forms.RadioButton
    Me.btnHelp = New System.Windows.Forms.Button
    Me.SuspendLayout()
    '
    'chkIncludeStart
    '
    Me.chkIncludeStart.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.chkIncludeStart.Location = New System.Drawing.Point(44, 24)
    Me.chkIncludeStart.Name = "chkIncludeStart"
    Me.chkIncludeStart.Size = New System.Drawing.Size(300, 20)
    Me.chkIncludeStart.TabIndex = 0
    Me.chkIncludeStart.Text = "Include the date each course was started."
    '
    'chkIncludeComplete
    '
    Me.chkIncludeComplete.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.chkIncludeComplete.Location = New System.Drawing.Point(44, 48)
    Me.chkIncludeComplete.Name = "chkIncludeComplete"
    Me.chkIncludeComplete.Size = New System.Drawing.Size(300, 20)
    Me.chkIncludeComplete.TabIndex = 1
    Me.chkIncludeComplete.Text = "Include the date each course was completed."
    '
    'chkIncludeExpire
    '
    Me.chkIncludeExpire.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.chkIncludeExpire.Location = New System.Drawing.Point(44, 72)
    Me.chkIncludeExpire.Name = "chkIncludeExpire"
    Me.chkIncludeExpire.Size = New System.Drawing.Size(300, 20)
    Me.chkIncludeExpire.TabIndex = 2
    Me.chkIncludeExpire.Text = "Include the date each course will expire."
    '
    'rdoSortEmployee
    '
    Me.rdoSortEmployee.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.rdoSortEmployee.Location = New System.Drawing.Point(44, 112)
    Me.rdoSortEmployee.Name = "rdoSortEmployee"
    Me.rdoSortEmployee.Size = New System.Drawing.Size(272, 20)
    Me.rdoSortEmployee.TabIndex = 3
    Me.rdoSortEmployee.Text = "Sort by employee."
    '
    'rdoSortStart
    '
    Me.rdoSortStart.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.rdoSortStart.Location = New System.Drawing.Point(44, 160)
    Me.rdoSortStart.Name = "rdoSortStart"
    Me.rdoSortStart.Size = New System.Drawing.Size(272, 20)
    Me.rdoSortStart.TabIndex = 5
    Me.rdoSortStart.Text = "Sort by course starting date."
    '
    'rdoSortComplete
    '
    Me.rdoSortComplete.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.rdoSortComplete.Location = New System.Drawing.Point(44, 184)
    Me.rdoSortComplete.Name = "rdoSortComplete"
    Me.rdoSortComplete.Size = New System.Drawing.Size(272, 20)
    Me.rdoSortComplete.TabIndex = 6
    Me.rdoSortComplete.Text = "Sort course completion date."
    '
    'rdoSortExpire
    '
    Me.rdoSortExpire.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.rdoSortExpire.Location = New System.Drawing.Point(44, 208)
    Me.rdoSortExpire.Name = "rdoSortExpire"
    Me.rdoSortExpire.Size = New System.Drawing.Size(272, 20)
    Me.rdoSortExpire.TabIndex = 7
    Me.rdoSortExpire.Text = "Sort by course expiration date."
    '
    'btnOK
    '
    Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnOK.Location = New System.Drawing.Point(60, 248)
    Me.btnOK.Name = "btnOK"
    Me.btnOK.Size = New System.Drawing.Size(96, 24)
    Me.btnOK.TabIndex = 8
    Me.btnOK.Text = "OK"
    '
    'btnCancel
    '
    Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnCancel.Location = New System.Drawing.Point(164, 248)
    Me.btnCancel.Name = "btnCancel"
    Me.btnCancel.Size = New System.Drawing.Size(96, 24)
    Me.btnCancel.TabIndex = 9
    Me.btnCancel.Text = "Cancel"
    '
    'rdoSortCourse
    '
    Me.rdoSortCourse.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.rdoSortCourse.Location = New System.Drawing.Point(44, 136)
    Me.rdoSortCourse.Name = "rdoSortCourse"
    Me.rdoSortCourse.Size = New System.Drawing.Size(272, 20)
    Me.rdoSortCourse.TabIndex = 4
    Me.rdoSortCourse.Text = "Sort by course."
    '
    'btnHelp
    '
    Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnHelp.Location = New System.Drawing.Point(268, 248)
    Me.btnHelp.Name = "btnHelp"
    Me.btnHelp.Size = New System.Drawing.Size(96, 24)
    Me.btnHelp.TabIndex = 10
    Me.btnHelp.Text = "Help"
    '
    'frmRpMN_Education_Setup
    '
    Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
    Me.CancelButton = Me.btnCancel
    Me.ClientSize = New System.Drawing.Size(386, 292)
    Me.Controls.Add(Me.btnHelp)
    Me.Controls.Add(Me.rdoSortCourse)
    Me.Controls.Add(Me.btnCancel)
    Me.Controls.Add(Me.btnOK)
    Me.Controls.Add(Me.rdoSortExpire)
    Me.Controls.Add(Me.rdoSortComplete)
    Me.Controls.Add(Me.rdoSortStart)
    Me.Controls.Add(Me.rdoSortEmployee)
    Me.Controls.Add(Me.chkIncludeExpire)
    Me.Controls.Add(Me.chkIncludeComplete)
    Me.Controls.Add(Me.chkIncludeStart)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
    Me.Name = "frmRpMN_Education_Setup"
    Me.ShowInTaskbar = False
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
    Me.Text = " Education & Training Report Setup"
    Me.ResumeLayout(False)

  End Sub
#End Region 
End Class
