Partial Class frmRpLV_Summary_Setup
	Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call

	End Sub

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
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents txtTitle As System.Windows.Forms.TextBox
    Friend WithEvents chkInactive As System.Windows.Forms.CheckBox
    Friend WithEvents rdoAll As System.Windows.Forms.RadioButton
    Friend WithEvents rdoLimit As System.Windows.Forms.RadioButton
	Friend WithEvents grpEm As System.Windows.Forms.GroupBox
	Friend WithEvents grpData As System.Windows.Forms.GroupBox
	Friend WithEvents chkUseOrLose As System.Windows.Forms.CheckBox
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
	Friend WithEvents chkAccrueDate As System.Windows.Forms.CheckBox
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lblTitle = New System.Windows.Forms.Label
        Me.txtTitle = New System.Windows.Forms.TextBox
        Me.chkInactive = New System.Windows.Forms.CheckBox
        Me.rdoAll = New System.Windows.Forms.RadioButton
        Me.rdoLimit = New System.Windows.Forms.RadioButton
        Me.grpEm = New System.Windows.Forms.GroupBox
        Me.grpData = New System.Windows.Forms.GroupBox
        Me.chkUseOrLose = New System.Windows.Forms.CheckBox
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.chkAccrueDate = New System.Windows.Forms.CheckBox
        Me.grpEm.SuspendLayout()
        Me.grpData.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblTitle
        '
        Me.lblTitle.Location = New System.Drawing.Point(20, 20)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(56, 16)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "Report:"
        '
        'txtTitle
        '
        Me.txtTitle.Location = New System.Drawing.Point(80, 18)
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.ReadOnly = True
        Me.txtTitle.Size = New System.Drawing.Size(340, 20)
        Me.txtTitle.TabIndex = 1
        Me.txtTitle.TabStop = False
        Me.txtTitle.Text = ""
        '
        'chkInactive
        '
        Me.chkInactive.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkInactive.Location = New System.Drawing.Point(16, 80)
        Me.chkInactive.Name = "chkInactive"
        Me.chkInactive.Size = New System.Drawing.Size(364, 16)
        Me.chkInactive.TabIndex = 2
        Me.chkInactive.Text = "Include inactive employees."
        '
        'rdoAll
        '
        Me.rdoAll.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoAll.Location = New System.Drawing.Point(16, 24)
        Me.rdoAll.Name = "rdoAll"
        Me.rdoAll.Size = New System.Drawing.Size(364, 16)
        Me.rdoAll.TabIndex = 0
        Me.rdoAll.Text = "Include employees regardless of their leave setup."
        '
        'rdoLimit
        '
        Me.rdoLimit.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoLimit.Location = New System.Drawing.Point(16, 48)
        Me.rdoLimit.Name = "rdoLimit"
        Me.rdoLimit.Size = New System.Drawing.Size(364, 16)
        Me.rdoLimit.TabIndex = 1
        Me.rdoLimit.Text = "Include only employees with this type leave in their setup."
        '
        'grpEm
        '
        Me.grpEm.Controls.Add(Me.chkInactive)
        Me.grpEm.Controls.Add(Me.rdoLimit)
        Me.grpEm.Controls.Add(Me.rdoAll)
        Me.grpEm.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpEm.Location = New System.Drawing.Point(20, 52)
        Me.grpEm.Name = "grpEm"
        Me.grpEm.Size = New System.Drawing.Size(400, 112)
        Me.grpEm.TabIndex = 2
        Me.grpEm.TabStop = False
        Me.grpEm.Text = "Employees"
        '
        'grpData
        '
        Me.grpData.Controls.Add(Me.chkAccrueDate)
        Me.grpData.Controls.Add(Me.chkUseOrLose)
        Me.grpData.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpData.Location = New System.Drawing.Point(20, 184)
        Me.grpData.Name = "grpData"
        Me.grpData.Size = New System.Drawing.Size(400, 88)
        Me.grpData.TabIndex = 3
        Me.grpData.TabStop = False
        Me.grpData.Text = "Data"
        '
        'chkUseOrLose
        '
        Me.chkUseOrLose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkUseOrLose.Location = New System.Drawing.Point(16, 52)
        Me.chkUseOrLose.Name = "chkUseOrLose"
        Me.chkUseOrLose.Size = New System.Drawing.Size(364, 20)
        Me.chkUseOrLose.TabIndex = 1
        Me.chkUseOrLose.Text = "Include the Use-or-Lose column."
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(324, 284)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 6
        Me.btnHelp.Text = "Help"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(220, 284)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(116, 284)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 4
        Me.btnOK.Text = "OK"
        '
        'chkAccrueDate
        '
        Me.chkAccrueDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkAccrueDate.Location = New System.Drawing.Point(16, 24)
        Me.chkAccrueDate.Name = "chkAccrueDate"
        Me.chkAccrueDate.Size = New System.Drawing.Size(364, 20)
        Me.chkAccrueDate.TabIndex = 0
        Me.chkAccrueDate.Text = "Include the anniversary date."
        '
        'frmRpLV_Summary_Setup
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(442, 324)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.grpData)
        Me.Controls.Add(Me.grpEm)
        Me.Controls.Add(Me.txtTitle)
        Me.Controls.Add(Me.lblTitle)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmRpLV_Summary_Setup"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Leave Summary Report Setup"
        Me.grpEm.ResumeLayout(False)
        Me.grpData.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
