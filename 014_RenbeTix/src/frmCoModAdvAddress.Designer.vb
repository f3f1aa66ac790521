<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCoModAdvAddress
#Region "Windows Form Designer generated code "
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub

	Private components As System.ComponentModel.IContainer

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.lblCountry = New System.Windows.Forms.Label
        Me.chkCountry = New System.Windows.Forms.CheckBox
        Me.txtCountry = New System.Windows.Forms.TextBox
        Me.chkCountryCode = New System.Windows.Forms.CheckBox
        Me.txtCountryCode = New System.Windows.Forms.TextBox
        Me.lblCountryCode = New System.Windows.Forms.Label
        Me.fraCountryCode = New System.Windows.Forms.GroupBox
        Me.lblProvince = New System.Windows.Forms.Label
        Me.txtProvince = New System.Windows.Forms.TextBox
        Me.lblCountryCodeReason = New System.Windows.Forms.Label
        Me.fraCountry = New System.Windows.Forms.GroupBox
        Me.fraCountryCode.SuspendLayout()
        Me.fraCountry.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(84, 276)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 2
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(188, 276)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "Cancel"
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(292, 276)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 4
        Me.btnHelp.Text = "Help"
        '
        'lblCountry
        '
        Me.lblCountry.Enabled = False
        Me.lblCountry.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCountry.Location = New System.Drawing.Point(32, 44)
        Me.lblCountry.Name = "lblCountry"
        Me.lblCountry.Size = New System.Drawing.Size(76, 16)
        Me.lblCountry.TabIndex = 1
        Me.lblCountry.Text = "Country:"
        '
        'chkCountry
        '
        Me.chkCountry.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkCountry.Location = New System.Drawing.Point(12, 16)
        Me.chkCountry.Name = "chkCountry"
        Me.chkCountry.Size = New System.Drawing.Size(320, 16)
        Me.chkCountry.TabIndex = 0
        Me.chkCountry.Text = "Include the country when printing the company's address."
        '
        'txtCountry
        '
        Me.txtCountry.Enabled = False
        Me.txtCountry.Location = New System.Drawing.Point(116, 42)
        Me.txtCountry.MaxLength = 255
        Me.txtCountry.Name = "txtCountry"
        Me.txtCountry.Size = New System.Drawing.Size(212, 20)
        Me.txtCountry.TabIndex = 2
        Me.txtCountry.Text = ""
        '
        'chkCountryCode
        '
        Me.chkCountryCode.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkCountryCode.Location = New System.Drawing.Point(12, 56)
        Me.chkCountryCode.Name = "chkCountryCode"
        Me.chkCountryCode.Size = New System.Drawing.Size(332, 16)
        Me.chkCountryCode.TabIndex = 1
        Me.chkCountryCode.Text = "The company address is not in the United States."
        '
        'txtCountryCode
        '
        Me.txtCountryCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtCountryCode.Enabled = False
        Me.txtCountryCode.Location = New System.Drawing.Point(116, 104)
        Me.txtCountryCode.MaxLength = 2
        Me.txtCountryCode.Name = "txtCountryCode"
        Me.txtCountryCode.Size = New System.Drawing.Size(32, 20)
        Me.txtCountryCode.TabIndex = 5
        Me.txtCountryCode.Text = ""
        '
        'lblCountryCode
        '
        Me.lblCountryCode.Enabled = False
        Me.lblCountryCode.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCountryCode.Location = New System.Drawing.Point(32, 108)
        Me.lblCountryCode.Name = "lblCountryCode"
        Me.lblCountryCode.Size = New System.Drawing.Size(80, 16)
        Me.lblCountryCode.TabIndex = 4
        Me.lblCountryCode.Text = "Country Code:"
        '
        'fraCountryCode
        '
        Me.fraCountryCode.Controls.Add(Me.lblProvince)
        Me.fraCountryCode.Controls.Add(Me.txtProvince)
        Me.fraCountryCode.Controls.Add(Me.lblCountryCodeReason)
        Me.fraCountryCode.Controls.Add(Me.chkCountryCode)
        Me.fraCountryCode.Controls.Add(Me.lblCountryCode)
        Me.fraCountryCode.Controls.Add(Me.txtCountryCode)
        Me.fraCountryCode.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.fraCountryCode.Location = New System.Drawing.Point(20, 112)
        Me.fraCountryCode.Name = "fraCountryCode"
        Me.fraCountryCode.Size = New System.Drawing.Size(368, 148)
        Me.fraCountryCode.TabIndex = 1
        Me.fraCountryCode.TabStop = False
        '
        'lblProvince
        '
        Me.lblProvince.Enabled = False
        Me.lblProvince.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblProvince.Location = New System.Drawing.Point(32, 84)
        Me.lblProvince.Name = "lblProvince"
        Me.lblProvince.Size = New System.Drawing.Size(80, 16)
        Me.lblProvince.TabIndex = 2
        Me.lblProvince.Text = "State/Province:"
        '
        'txtProvince
        '
        Me.txtProvince.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtProvince.Enabled = False
        Me.txtProvince.Location = New System.Drawing.Point(116, 80)
        Me.txtProvince.MaxLength = 23
        Me.txtProvince.Name = "txtProvince"
        Me.txtProvince.Size = New System.Drawing.Size(148, 20)
        Me.txtProvince.TabIndex = 3
        Me.txtProvince.Text = ""
        '
        'lblCountryCodeReason
        '
        Me.lblCountryCodeReason.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCountryCodeReason.Location = New System.Drawing.Point(12, 16)
        Me.lblCountryCodeReason.Name = "lblCountryCodeReason"
        Me.lblCountryCodeReason.Size = New System.Drawing.Size(348, 32)
        Me.lblCountryCodeReason.TabIndex = 0
        Me.lblCountryCodeReason.Text = "If the company's address is NOT in the United States, and you file Forms W-2 usi" & _
        "ng magnetic media, you must specify a country code."
        '
        'fraCountry
        '
        Me.fraCountry.Controls.Add(Me.lblCountry)
        Me.fraCountry.Controls.Add(Me.chkCountry)
        Me.fraCountry.Controls.Add(Me.txtCountry)
        Me.fraCountry.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.fraCountry.Location = New System.Drawing.Point(20, 16)
        Me.fraCountry.Name = "fraCountry"
        Me.fraCountry.Size = New System.Drawing.Size(368, 84)
        Me.fraCountry.TabIndex = 0
        Me.fraCountry.TabStop = False
        '
        'frmCoModAdvAddress
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(410, 316)
        Me.Controls.Add(Me.fraCountry)
        Me.Controls.Add(Me.fraCountryCode)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmCoModAdvAddress"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Company Setup - Advanced Address Settings"
        Me.fraCountryCode.ResumeLayout(False)
        Me.fraCountry.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
	Friend WithEvents btnOK As System.Windows.Forms.Button
	Friend WithEvents btnCancel As System.Windows.Forms.Button
	Friend WithEvents btnHelp As System.Windows.Forms.Button
	Friend WithEvents lblCountry As System.Windows.Forms.Label
	Friend WithEvents chkCountry As System.Windows.Forms.CheckBox
	Friend WithEvents txtCountry As System.Windows.Forms.TextBox
	Friend WithEvents txtCountryCode As System.Windows.Forms.TextBox
	Friend WithEvents lblCountryCode As System.Windows.Forms.Label
	Friend WithEvents fraCountryCode As System.Windows.Forms.GroupBox
	Friend WithEvents lblCountryCodeReason As System.Windows.Forms.Label
	Friend WithEvents fraCountry As System.Windows.Forms.GroupBox
	Friend WithEvents chkCountryCode As System.Windows.Forms.CheckBox
	Friend WithEvents lblProvince As System.Windows.Forms.Label
	Friend WithEvents txtProvince As System.Windows.Forms.TextBox
#End Region
End Class
