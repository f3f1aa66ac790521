Partial Class frmMainPaidPreparer
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents usrState As RenbeTix.Controls.StatePicker
    Friend WithEvents txtPostalCode As System.Windows.Forms.TextBox
    Friend WithEvents lblPostalCode As System.Windows.Forms.Label
    Friend WithEvents lblState As System.Windows.Forms.Label
    Friend WithEvents txtCity As System.Windows.Forms.TextBox
    Friend WithEvents lblCity As System.Windows.Forms.Label
    Friend WithEvents txtStreet2 As System.Windows.Forms.TextBox
    Friend WithEvents lblStreet2 As System.Windows.Forms.Label
    Friend WithEvents txtStreet1 As System.Windows.Forms.TextBox
    Friend WithEvents lblStreet1 As System.Windows.Forms.Label
    Friend WithEvents txtTelephone As System.Windows.Forms.TextBox
    Friend WithEvents lblTelephone As System.Windows.Forms.Label
    Friend WithEvents txtEIN As System.Windows.Forms.TextBox
    Friend WithEvents lblEIN As System.Windows.Forms.Label
    Friend WithEvents txtSSN As System.Windows.Forms.TextBox
    Friend WithEvents lblSSN As System.Windows.Forms.Label
    Friend WithEvents chkSelfEmployed As System.Windows.Forms.CheckBox
    Friend WithEvents txtFirm As System.Windows.Forms.TextBox
    Friend WithEvents lblFirm As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents txtTitle As System.Windows.Forms.TextBox
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents txtServiceName As System.Windows.Forms.TextBox
    Friend WithEvents lblServiceName As System.Windows.Forms.Label
    Friend WithEvents line As System.Windows.Forms.GroupBox
    Friend WithEvents lblServiceFEIN As System.Windows.Forms.Label
    Friend WithEvents txtServiceEIN As System.Windows.Forms.TextBox
    Friend WithEvents txtFax As System.Windows.Forms.TextBox
    Friend WithEvents lblFax As System.Windows.Forms.Label
    Friend WithEvents txtFirmEIN As System.Windows.Forms.TextBox
    Friend WithEvents lblFirmEIN As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.txtFirm = New System.Windows.Forms.TextBox
        Me.lblFirm = New System.Windows.Forms.Label
        Me.usrState = New RenbeTix.Controls.StatePicker
        Me.txtPostalCode = New System.Windows.Forms.TextBox
        Me.lblPostalCode = New System.Windows.Forms.Label
        Me.lblState = New System.Windows.Forms.Label
        Me.txtCity = New System.Windows.Forms.TextBox
        Me.lblCity = New System.Windows.Forms.Label
        Me.txtStreet2 = New System.Windows.Forms.TextBox
        Me.lblStreet2 = New System.Windows.Forms.Label
        Me.txtStreet1 = New System.Windows.Forms.TextBox
        Me.lblStreet1 = New System.Windows.Forms.Label
        Me.txtTelephone = New System.Windows.Forms.TextBox
        Me.lblTelephone = New System.Windows.Forms.Label
        Me.txtEIN = New System.Windows.Forms.TextBox
        Me.lblEIN = New System.Windows.Forms.Label
        Me.txtSSN = New System.Windows.Forms.TextBox
        Me.lblSSN = New System.Windows.Forms.Label
        Me.chkSelfEmployed = New System.Windows.Forms.CheckBox
        Me.txtName = New System.Windows.Forms.TextBox
        Me.lblName = New System.Windows.Forms.Label
        Me.txtTitle = New System.Windows.Forms.TextBox
        Me.lblTitle = New System.Windows.Forms.Label
        Me.txtServiceName = New System.Windows.Forms.TextBox
        Me.lblServiceName = New System.Windows.Forms.Label
        Me.line = New System.Windows.Forms.GroupBox
        Me.lblServiceFEIN = New System.Windows.Forms.Label
        Me.txtServiceEIN = New System.Windows.Forms.TextBox
        Me.txtFax = New System.Windows.Forms.TextBox
        Me.lblFax = New System.Windows.Forms.Label
        Me.txtFirmEIN = New System.Windows.Forms.TextBox
        Me.lblFirmEIN = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(416, 328)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 34
        Me.btnHelp.Text = "Help"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(312, 328)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 33
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(208, 328)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 32
        Me.btnOK.Text = "OK"
        '
        'txtFirm
        '
        Me.txtFirm.Location = New System.Drawing.Point(104, 88)
        Me.txtFirm.MaxLength = 50
        Me.txtFirm.Name = "txtFirm"
        Me.txtFirm.Size = New System.Drawing.Size(212, 20)
        Me.txtFirm.TabIndex = 6
        Me.txtFirm.Text = ""
        '
        'lblFirm
        '
        Me.lblFirm.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblFirm.Location = New System.Drawing.Point(16, 92)
        Me.lblFirm.Name = "lblFirm"
        Me.lblFirm.Size = New System.Drawing.Size(84, 16)
        Me.lblFirm.TabIndex = 5
        Me.lblFirm.Text = "Firm's Name:"
        '
        'usrState
        '
        Me.usrState.Location = New System.Drawing.Point(104, 184)
        Me.usrState.Name = "usrState"
        Me.usrState.Size = New System.Drawing.Size(56, 24)
        Me.usrState.Style = 100
        Me.usrState.TabIndex = 14
        '
        'txtPostalCode
        '
        Me.txtPostalCode.Location = New System.Drawing.Point(104, 208)
        Me.txtPostalCode.MaxLength = 11
        Me.txtPostalCode.Name = "txtPostalCode"
        Me.txtPostalCode.Size = New System.Drawing.Size(84, 20)
        Me.txtPostalCode.TabIndex = 16
        Me.txtPostalCode.Text = ""
        '
        'lblPostalCode
        '
        Me.lblPostalCode.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPostalCode.Location = New System.Drawing.Point(16, 212)
        Me.lblPostalCode.Name = "lblPostalCode"
        Me.lblPostalCode.Size = New System.Drawing.Size(84, 16)
        Me.lblPostalCode.TabIndex = 15
        Me.lblPostalCode.Text = "Postal Code:"
        '
        'lblState
        '
        Me.lblState.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblState.Location = New System.Drawing.Point(16, 188)
        Me.lblState.Name = "lblState"
        Me.lblState.Size = New System.Drawing.Size(84, 16)
        Me.lblState.TabIndex = 13
        Me.lblState.Text = "State/Province:"
        '
        'txtCity
        '
        Me.txtCity.Location = New System.Drawing.Point(104, 160)
        Me.txtCity.MaxLength = 255
        Me.txtCity.Name = "txtCity"
        Me.txtCity.Size = New System.Drawing.Size(180, 20)
        Me.txtCity.TabIndex = 12
        Me.txtCity.Text = ""
        '
        'lblCity
        '
        Me.lblCity.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCity.Location = New System.Drawing.Point(16, 164)
        Me.lblCity.Name = "lblCity"
        Me.lblCity.Size = New System.Drawing.Size(84, 16)
        Me.lblCity.TabIndex = 11
        Me.lblCity.Text = "City:"
        '
        'txtStreet2
        '
        Me.txtStreet2.Location = New System.Drawing.Point(104, 136)
        Me.txtStreet2.MaxLength = 255
        Me.txtStreet2.Name = "txtStreet2"
        Me.txtStreet2.Size = New System.Drawing.Size(212, 20)
        Me.txtStreet2.TabIndex = 10
        Me.txtStreet2.Text = ""
        '
        'lblStreet2
        '
        Me.lblStreet2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblStreet2.Location = New System.Drawing.Point(16, 140)
        Me.lblStreet2.Name = "lblStreet2"
        Me.lblStreet2.Size = New System.Drawing.Size(84, 16)
        Me.lblStreet2.TabIndex = 9
        Me.lblStreet2.Text = "Address:"
        '
        'txtStreet1
        '
        Me.txtStreet1.Location = New System.Drawing.Point(104, 112)
        Me.txtStreet1.MaxLength = 255
        Me.txtStreet1.Name = "txtStreet1"
        Me.txtStreet1.Size = New System.Drawing.Size(212, 20)
        Me.txtStreet1.TabIndex = 8
        Me.txtStreet1.Text = ""
        '
        'lblStreet1
        '
        Me.lblStreet1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblStreet1.Location = New System.Drawing.Point(16, 116)
        Me.lblStreet1.Name = "lblStreet1"
        Me.lblStreet1.Size = New System.Drawing.Size(84, 16)
        Me.lblStreet1.TabIndex = 7
        Me.lblStreet1.Text = "Address:"
        '
        'txtTelephone
        '
        Me.txtTelephone.Location = New System.Drawing.Point(428, 112)
        Me.txtTelephone.MaxLength = 11
        Me.txtTelephone.Name = "txtTelephone"
        Me.txtTelephone.Size = New System.Drawing.Size(84, 20)
        Me.txtTelephone.TabIndex = 24
        Me.txtTelephone.Text = ""
        '
        'lblTelephone
        '
        Me.lblTelephone.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTelephone.Location = New System.Drawing.Point(340, 116)
        Me.lblTelephone.Name = "lblTelephone"
        Me.lblTelephone.Size = New System.Drawing.Size(84, 16)
        Me.lblTelephone.TabIndex = 23
        Me.lblTelephone.Text = "Telephone:"
        '
        'txtEIN
        '
        Me.txtEIN.Location = New System.Drawing.Point(428, 16)
        Me.txtEIN.MaxLength = 11
        Me.txtEIN.Name = "txtEIN"
        Me.txtEIN.Size = New System.Drawing.Size(84, 20)
        Me.txtEIN.TabIndex = 18
        Me.txtEIN.Text = ""
        '
        'lblEIN
        '
        Me.lblEIN.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblEIN.Location = New System.Drawing.Point(340, 16)
        Me.lblEIN.Name = "lblEIN"
        Me.lblEIN.Size = New System.Drawing.Size(84, 16)
        Me.lblEIN.TabIndex = 17
        Me.lblEIN.Text = "Preparer's EIN:"
        '
        'txtSSN
        '
        Me.txtSSN.Location = New System.Drawing.Point(428, 40)
        Me.txtSSN.MaxLength = 11
        Me.txtSSN.Name = "txtSSN"
        Me.txtSSN.Size = New System.Drawing.Size(84, 20)
        Me.txtSSN.TabIndex = 20
        Me.txtSSN.Text = ""
        '
        'lblSSN
        '
        Me.lblSSN.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSSN.Location = New System.Drawing.Point(340, 40)
        Me.lblSSN.Name = "lblSSN"
        Me.lblSSN.Size = New System.Drawing.Size(84, 16)
        Me.lblSSN.TabIndex = 19
        Me.lblSSN.Text = "SSN/PTIN:"
        '
        'chkSelfEmployed
        '
        Me.chkSelfEmployed.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkSelfEmployed.Location = New System.Drawing.Point(104, 68)
        Me.chkSelfEmployed.Name = "chkSelfEmployed"
        Me.chkSelfEmployed.Size = New System.Drawing.Size(96, 16)
        Me.chkSelfEmployed.TabIndex = 4
        Me.chkSelfEmployed.Text = "Self employed."
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(104, 16)
        Me.txtName.MaxLength = 50
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(212, 20)
        Me.txtName.TabIndex = 1
        Me.txtName.Text = ""
        '
        'lblName
        '
        Me.lblName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblName.Location = New System.Drawing.Point(16, 20)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(84, 16)
        Me.lblName.TabIndex = 0
        Me.lblName.Text = "Preparer's Name:"
        '
        'txtTitle
        '
        Me.txtTitle.Location = New System.Drawing.Point(104, 40)
        Me.txtTitle.MaxLength = 50
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.Size = New System.Drawing.Size(124, 20)
        Me.txtTitle.TabIndex = 3
        Me.txtTitle.Text = ""
        '
        'lblTitle
        '
        Me.lblTitle.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTitle.Location = New System.Drawing.Point(16, 44)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(84, 16)
        Me.lblTitle.TabIndex = 2
        Me.lblTitle.Text = "Preparer's Title:"
        '
        'txtServiceName
        '
        Me.txtServiceName.Location = New System.Drawing.Point(104, 264)
        Me.txtServiceName.MaxLength = 50
        Me.txtServiceName.Name = "txtServiceName"
        Me.txtServiceName.Size = New System.Drawing.Size(344, 20)
        Me.txtServiceName.TabIndex = 29
        Me.txtServiceName.Text = ""
        '
        'lblServiceName
        '
        Me.lblServiceName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblServiceName.Location = New System.Drawing.Point(16, 268)
        Me.lblServiceName.Name = "lblServiceName"
        Me.lblServiceName.Size = New System.Drawing.Size(84, 16)
        Me.lblServiceName.TabIndex = 28
        Me.lblServiceName.Text = "Payroll Service:"
        '
        'line
        '
        Me.line.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.line.Location = New System.Drawing.Point(16, 244)
        Me.line.Name = "line"
        Me.line.Size = New System.Drawing.Size(496, 10)
        Me.line.TabIndex = 27
        Me.line.TabStop = False
        '
        'lblServiceFEIN
        '
        Me.lblServiceFEIN.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblServiceFEIN.Location = New System.Drawing.Point(16, 296)
        Me.lblServiceFEIN.Name = "lblServiceFEIN"
        Me.lblServiceFEIN.Size = New System.Drawing.Size(84, 16)
        Me.lblServiceFEIN.TabIndex = 30
        Me.lblServiceFEIN.Text = "EIN:"
        '
        'txtServiceEIN
        '
        Me.txtServiceEIN.Location = New System.Drawing.Point(104, 292)
        Me.txtServiceEIN.MaxLength = 11
        Me.txtServiceEIN.Name = "txtServiceEIN"
        Me.txtServiceEIN.Size = New System.Drawing.Size(84, 20)
        Me.txtServiceEIN.TabIndex = 31
        Me.txtServiceEIN.Text = ""
        '
        'txtFax
        '
        Me.txtFax.Location = New System.Drawing.Point(428, 136)
        Me.txtFax.MaxLength = 11
        Me.txtFax.Name = "txtFax"
        Me.txtFax.Size = New System.Drawing.Size(84, 20)
        Me.txtFax.TabIndex = 26
        Me.txtFax.Text = ""
        '
        'lblFax
        '
        Me.lblFax.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblFax.Location = New System.Drawing.Point(340, 140)
        Me.lblFax.Name = "lblFax"
        Me.lblFax.Size = New System.Drawing.Size(84, 16)
        Me.lblFax.TabIndex = 25
        Me.lblFax.Text = "Fax:"
        '
        'txtFirmEIN
        '
        Me.txtFirmEIN.Location = New System.Drawing.Point(428, 88)
        Me.txtFirmEIN.MaxLength = 11
        Me.txtFirmEIN.Name = "txtFirmEIN"
        Me.txtFirmEIN.Size = New System.Drawing.Size(84, 20)
        Me.txtFirmEIN.TabIndex = 22
        Me.txtFirmEIN.Text = ""
        '
        'lblFirmEIN
        '
        Me.lblFirmEIN.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblFirmEIN.Location = New System.Drawing.Point(340, 92)
        Me.lblFirmEIN.Name = "lblFirmEIN"
        Me.lblFirmEIN.Size = New System.Drawing.Size(84, 16)
        Me.lblFirmEIN.TabIndex = 21
        Me.lblFirmEIN.Text = "Firm's EIN:"
        '
        'frmMainPaidPreparer
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(530, 372)
        Me.Controls.Add(Me.txtFirmEIN)
        Me.Controls.Add(Me.lblFirmEIN)
        Me.Controls.Add(Me.txtFax)
        Me.Controls.Add(Me.lblFax)
        Me.Controls.Add(Me.txtServiceEIN)
        Me.Controls.Add(Me.lblServiceFEIN)
        Me.Controls.Add(Me.line)
        Me.Controls.Add(Me.txtServiceName)
        Me.Controls.Add(Me.lblServiceName)
        Me.Controls.Add(Me.txtTitle)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.lblName)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.txtEIN)
        Me.Controls.Add(Me.lblEIN)
        Me.Controls.Add(Me.txtSSN)
        Me.Controls.Add(Me.lblSSN)
        Me.Controls.Add(Me.chkSelfEmployed)
        Me.Controls.Add(Me.txtFirm)
        Me.Controls.Add(Me.lblFirm)
        Me.Controls.Add(Me.usrState)
        Me.Controls.Add(Me.txtPostalCode)
        Me.Controls.Add(Me.lblPostalCode)
        Me.Controls.Add(Me.lblState)
        Me.Controls.Add(Me.txtCity)
        Me.Controls.Add(Me.lblCity)
        Me.Controls.Add(Me.txtStreet2)
        Me.Controls.Add(Me.lblStreet2)
        Me.Controls.Add(Me.txtStreet1)
        Me.Controls.Add(Me.lblStreet1)
        Me.Controls.Add(Me.txtTelephone)
        Me.Controls.Add(Me.lblTelephone)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmMainPaidPreparer"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Common Tax Form Preparer Setup"
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
