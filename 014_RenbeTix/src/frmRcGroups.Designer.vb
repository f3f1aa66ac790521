Partial Public Class frmRcGroups
	Inherits System.Windows.Forms.Form

	Friend WithEvents txtA As System.Windows.Forms.TextBox
	Friend WithEvents btnOK As System.Windows.Forms.Button
	Friend WithEvents txtB As System.Windows.Forms.TextBox
	Friend WithEvents txtC As System.Windows.Forms.TextBox
	Friend WithEvents txtD As System.Windows.Forms.TextBox
	Friend WithEvents txtE As System.Windows.Forms.TextBox
	Friend WithEvents txtF As System.Windows.Forms.TextBox
	Friend WithEvents txtG As System.Windows.Forms.TextBox
	Friend WithEvents txtH As System.Windows.Forms.TextBox
	Friend WithEvents btnCancel As System.Windows.Forms.Button
	Friend WithEvents btnHelp As System.Windows.Forms.Button
	Friend WithEvents chk As System.Windows.Forms.CheckBox
	Friend WithEvents grp As System.Windows.Forms.GroupBox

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
        Me.txtA = New System.Windows.Forms.TextBox
        Me.btnOK = New System.Windows.Forms.Button
        Me.txtB = New System.Windows.Forms.TextBox
        Me.txtC = New System.Windows.Forms.TextBox
        Me.txtD = New System.Windows.Forms.TextBox
        Me.txtE = New System.Windows.Forms.TextBox
        Me.txtF = New System.Windows.Forms.TextBox
        Me.txtG = New System.Windows.Forms.TextBox
        Me.txtH = New System.Windows.Forms.TextBox
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.chk = New System.Windows.Forms.CheckBox
        Me.grp = New System.Windows.Forms.GroupBox
        Me.grp.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtA
        '
        Me.txtA.Enabled = False
        Me.txtA.Location = New System.Drawing.Point(20, 28)
        Me.txtA.MaxLength = 10
        Me.txtA.Name = "txtA"
        Me.txtA.Size = New System.Drawing.Size(104, 20)
        Me.txtA.TabIndex = 0
        Me.txtA.Text = ""
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(256, 24)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 2
        Me.btnOK.Text = "OK"
        '
        'txtB
        '
        Me.txtB.Enabled = False
        Me.txtB.Location = New System.Drawing.Point(20, 56)
        Me.txtB.MaxLength = 10
        Me.txtB.Name = "txtB"
        Me.txtB.Size = New System.Drawing.Size(104, 20)
        Me.txtB.TabIndex = 1
        Me.txtB.Text = ""
        '
        'txtC
        '
        Me.txtC.Enabled = False
        Me.txtC.Location = New System.Drawing.Point(20, 84)
        Me.txtC.MaxLength = 10
        Me.txtC.Name = "txtC"
        Me.txtC.Size = New System.Drawing.Size(104, 20)
        Me.txtC.TabIndex = 2
        Me.txtC.Text = ""
        '
        'txtD
        '
        Me.txtD.Enabled = False
        Me.txtD.Location = New System.Drawing.Point(20, 112)
        Me.txtD.MaxLength = 10
        Me.txtD.Name = "txtD"
        Me.txtD.Size = New System.Drawing.Size(104, 20)
        Me.txtD.TabIndex = 3
        Me.txtD.Text = ""
        '
        'txtE
        '
        Me.txtE.Enabled = False
        Me.txtE.Location = New System.Drawing.Point(20, 140)
        Me.txtE.MaxLength = 10
        Me.txtE.Name = "txtE"
        Me.txtE.Size = New System.Drawing.Size(104, 20)
        Me.txtE.TabIndex = 4
        Me.txtE.Text = ""
        '
        'txtF
        '
        Me.txtF.Enabled = False
        Me.txtF.Location = New System.Drawing.Point(20, 168)
        Me.txtF.MaxLength = 10
        Me.txtF.Name = "txtF"
        Me.txtF.Size = New System.Drawing.Size(104, 20)
        Me.txtF.TabIndex = 5
        Me.txtF.Text = ""
        '
        'txtG
        '
        Me.txtG.Enabled = False
        Me.txtG.Location = New System.Drawing.Point(20, 196)
        Me.txtG.MaxLength = 10
        Me.txtG.Name = "txtG"
        Me.txtG.Size = New System.Drawing.Size(104, 20)
        Me.txtG.TabIndex = 6
        Me.txtG.Text = ""
        '
        'txtH
        '
        Me.txtH.Enabled = False
        Me.txtH.Location = New System.Drawing.Point(20, 224)
        Me.txtH.MaxLength = 10
        Me.txtH.Name = "txtH"
        Me.txtH.Size = New System.Drawing.Size(104, 20)
        Me.txtH.TabIndex = 7
        Me.txtH.Text = ""
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(256, 56)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "Cancel"
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(256, 88)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 4
        Me.btnHelp.Text = "Help"
        '
        'chk
        '
        Me.chk.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chk.Location = New System.Drawing.Point(24, 28)
        Me.chk.Name = "chk"
        Me.chk.Size = New System.Drawing.Size(208, 16)
        Me.chk.TabIndex = 0
        Me.chk.Text = "Display Form 1099 Recipient Groups"
        '
        'grp
        '
        Me.grp.Controls.Add(Me.txtF)
        Me.grp.Controls.Add(Me.txtC)
        Me.grp.Controls.Add(Me.txtH)
        Me.grp.Controls.Add(Me.txtE)
        Me.grp.Controls.Add(Me.txtB)
        Me.grp.Controls.Add(Me.txtG)
        Me.grp.Controls.Add(Me.txtA)
        Me.grp.Controls.Add(Me.txtD)
        Me.grp.Enabled = False
        Me.grp.Location = New System.Drawing.Point(24, 56)
        Me.grp.Name = "grp"
        Me.grp.Size = New System.Drawing.Size(156, 264)
        Me.grp.TabIndex = 1
        Me.grp.TabStop = False
        Me.grp.Text = "Group Names"
        Me.grp.Visible = False
        '
        'frmRcGroups
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(374, 348)
        Me.Controls.Add(Me.grp)
        Me.Controls.Add(Me.chk)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmRcGroups"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " Form 1099 Recipient Groups"
        Me.grp.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
