Partial Public Class frmCkActModMICR
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents grpBank As System.Windows.Forms.GroupBox
    Friend WithEvents lblAccountName As System.Windows.Forms.Label
    Friend WithEvents txtAccountName As System.Windows.Forms.TextBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents lblBankName As System.Windows.Forms.Label
    Friend WithEvents txtBankName As System.Windows.Forms.TextBox
    Friend WithEvents txtStreet1 As System.Windows.Forms.TextBox
    Friend WithEvents lblStreet1 As System.Windows.Forms.Label
    Friend WithEvents txtStreet2 As System.Windows.Forms.TextBox
    Friend WithEvents lblStreet2 As System.Windows.Forms.Label
    Friend WithEvents lblCity As System.Windows.Forms.Label
    Friend WithEvents lblState As System.Windows.Forms.Label
    Friend WithEvents lblPostalCode As System.Windows.Forms.Label
    Friend WithEvents grpDetails As System.Windows.Forms.GroupBox
    Friend WithEvents lblSignatureLines As System.Windows.Forms.Label
    Friend WithEvents cboSignatureLines As System.Windows.Forms.ComboBox
    Friend WithEvents lblABAFraction As System.Windows.Forms.Label
    Friend WithEvents btnFonts As System.Windows.Forms.Button
    Friend WithEvents btnAlignment As System.Windows.Forms.Button
    Friend WithEvents btnAdvanced As System.Windows.Forms.Button
    Friend WithEvents txtCity As System.Windows.Forms.TextBox
    Friend WithEvents usrState As RenbeTix.Controls.StatePicker
    Friend WithEvents txtPostalCode As System.Windows.Forms.TextBox
    Friend WithEvents chkPrintCoAddress As System.Windows.Forms.CheckBox
    Friend WithEvents chkPrintBank As System.Windows.Forms.CheckBox
    Friend WithEvents pnlBank As System.Windows.Forms.Panel
    Friend WithEvents txtABAFraction As System.Windows.Forms.TextBox

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.grpBank = New System.Windows.Forms.GroupBox
        Me.pnlBank = New System.Windows.Forms.Panel
        Me.txtBankName = New System.Windows.Forms.TextBox
        Me.lblStreet2 = New System.Windows.Forms.Label
        Me.usrState = New RenbeTix.Controls.StatePicker
        Me.txtPostalCode = New System.Windows.Forms.TextBox
        Me.lblStreet1 = New System.Windows.Forms.Label
        Me.txtStreet2 = New System.Windows.Forms.TextBox
        Me.txtCity = New System.Windows.Forms.TextBox
        Me.lblCity = New System.Windows.Forms.Label
        Me.lblPostalCode = New System.Windows.Forms.Label
        Me.txtStreet1 = New System.Windows.Forms.TextBox
        Me.lblState = New System.Windows.Forms.Label
        Me.lblBankName = New System.Windows.Forms.Label
        Me.chkPrintBank = New System.Windows.Forms.CheckBox
        Me.lblAccountName = New System.Windows.Forms.Label
        Me.txtAccountName = New System.Windows.Forms.TextBox
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.grpDetails = New System.Windows.Forms.GroupBox
        Me.chkPrintCoAddress = New System.Windows.Forms.CheckBox
        Me.cboSignatureLines = New System.Windows.Forms.ComboBox
        Me.lblSignatureLines = New System.Windows.Forms.Label
        Me.txtABAFraction = New System.Windows.Forms.TextBox
        Me.lblABAFraction = New System.Windows.Forms.Label
        Me.btnFonts = New System.Windows.Forms.Button
        Me.btnAlignment = New System.Windows.Forms.Button
        Me.btnAdvanced = New System.Windows.Forms.Button
        Me.grpBank.SuspendLayout()
        Me.pnlBank.SuspendLayout()
        Me.grpDetails.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpBank
        '
        Me.grpBank.Controls.Add(Me.pnlBank)
        Me.grpBank.Controls.Add(Me.chkPrintBank)
        Me.grpBank.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpBank.Location = New System.Drawing.Point(20, 180)
        Me.grpBank.Name = "grpBank"
        Me.grpBank.Size = New System.Drawing.Size(392, 216)
        Me.grpBank.TabIndex = 3
        Me.grpBank.TabStop = False
        Me.grpBank.Text = "Bank Identification"
        '
        'pnlBank
        '
        Me.pnlBank.Controls.Add(Me.txtBankName)
        Me.pnlBank.Controls.Add(Me.lblStreet2)
        Me.pnlBank.Controls.Add(Me.usrState)
        Me.pnlBank.Controls.Add(Me.txtPostalCode)
        Me.pnlBank.Controls.Add(Me.lblStreet1)
        Me.pnlBank.Controls.Add(Me.txtStreet2)
        Me.pnlBank.Controls.Add(Me.txtCity)
        Me.pnlBank.Controls.Add(Me.lblCity)
        Me.pnlBank.Controls.Add(Me.lblPostalCode)
        Me.pnlBank.Controls.Add(Me.txtStreet1)
        Me.pnlBank.Controls.Add(Me.lblState)
        Me.pnlBank.Controls.Add(Me.lblBankName)
        Me.pnlBank.Enabled = False
        Me.pnlBank.Location = New System.Drawing.Point(12, 48)
        Me.pnlBank.Name = "pnlBank"
        Me.pnlBank.Size = New System.Drawing.Size(364, 148)
        Me.pnlBank.TabIndex = 1
        '
        'txtBankName
        '
        Me.txtBankName.Location = New System.Drawing.Point(100, 4)
        Me.txtBankName.MaxLength = 40
        Me.txtBankName.Name = "txtBankName"
        Me.txtBankName.Size = New System.Drawing.Size(244, 20)
        Me.txtBankName.TabIndex = 1
        Me.txtBankName.Text = ""
        '
        'lblStreet2
        '
        Me.lblStreet2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblStreet2.Location = New System.Drawing.Point(12, 56)
        Me.lblStreet2.Name = "lblStreet2"
        Me.lblStreet2.Size = New System.Drawing.Size(84, 16)
        Me.lblStreet2.TabIndex = 4
        Me.lblStreet2.Text = "Address:"
        '
        'usrState
        '
        Me.usrState.Location = New System.Drawing.Point(100, 100)
        Me.usrState.Name = "usrState"
        Me.usrState.Size = New System.Drawing.Size(52, 21)
        Me.usrState.Style = RenbeTix.Support.cEnumB.StateSet.Defined
        Me.usrState.TabIndex = 9
        '
        'txtPostalCode
        '
        Me.txtPostalCode.Location = New System.Drawing.Point(100, 124)
        Me.txtPostalCode.MaxLength = 10
        Me.txtPostalCode.Name = "txtPostalCode"
        Me.txtPostalCode.Size = New System.Drawing.Size(120, 20)
        Me.txtPostalCode.TabIndex = 11
        Me.txtPostalCode.Text = ""
        '
        'lblStreet1
        '
        Me.lblStreet1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblStreet1.Location = New System.Drawing.Point(12, 32)
        Me.lblStreet1.Name = "lblStreet1"
        Me.lblStreet1.Size = New System.Drawing.Size(84, 16)
        Me.lblStreet1.TabIndex = 2
        Me.lblStreet1.Text = "Address:"
        '
        'txtStreet2
        '
        Me.txtStreet2.Location = New System.Drawing.Point(100, 52)
        Me.txtStreet2.MaxLength = 35
        Me.txtStreet2.Name = "txtStreet2"
        Me.txtStreet2.Size = New System.Drawing.Size(244, 20)
        Me.txtStreet2.TabIndex = 5
        Me.txtStreet2.Text = ""
        '
        'txtCity
        '
        Me.txtCity.Location = New System.Drawing.Point(100, 76)
        Me.txtCity.MaxLength = 25
        Me.txtCity.Name = "txtCity"
        Me.txtCity.Size = New System.Drawing.Size(152, 20)
        Me.txtCity.TabIndex = 7
        Me.txtCity.Text = ""
        '
        'lblCity
        '
        Me.lblCity.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCity.Location = New System.Drawing.Point(12, 80)
        Me.lblCity.Name = "lblCity"
        Me.lblCity.Size = New System.Drawing.Size(84, 16)
        Me.lblCity.TabIndex = 6
        Me.lblCity.Text = "City:"
        '
        'lblPostalCode
        '
        Me.lblPostalCode.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPostalCode.Location = New System.Drawing.Point(12, 128)
        Me.lblPostalCode.Name = "lblPostalCode"
        Me.lblPostalCode.Size = New System.Drawing.Size(84, 16)
        Me.lblPostalCode.TabIndex = 10
        Me.lblPostalCode.Text = "Postal Code:"
        '
        'txtStreet1
        '
        Me.txtStreet1.Location = New System.Drawing.Point(100, 28)
        Me.txtStreet1.MaxLength = 35
        Me.txtStreet1.Name = "txtStreet1"
        Me.txtStreet1.Size = New System.Drawing.Size(244, 20)
        Me.txtStreet1.TabIndex = 3
        Me.txtStreet1.Text = ""
        '
        'lblState
        '
        Me.lblState.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblState.Location = New System.Drawing.Point(12, 104)
        Me.lblState.Name = "lblState"
        Me.lblState.Size = New System.Drawing.Size(84, 16)
        Me.lblState.TabIndex = 8
        Me.lblState.Text = "State/Province:"
        '
        'lblBankName
        '
        Me.lblBankName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblBankName.Location = New System.Drawing.Point(12, 8)
        Me.lblBankName.Name = "lblBankName"
        Me.lblBankName.Size = New System.Drawing.Size(84, 16)
        Me.lblBankName.TabIndex = 0
        Me.lblBankName.Text = "Name:"
        '
        'chkPrintBank
        '
        Me.chkPrintBank.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkPrintBank.Location = New System.Drawing.Point(24, 28)
        Me.chkPrintBank.Name = "chkPrintBank"
        Me.chkPrintBank.Size = New System.Drawing.Size(332, 16)
        Me.chkPrintBank.TabIndex = 0
        Me.chkPrintBank.Text = "Print bank information on each check."
        '
        'lblAccountName
        '
        Me.lblAccountName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblAccountName.Location = New System.Drawing.Point(20, 20)
        Me.lblAccountName.Name = "lblAccountName"
        Me.lblAccountName.Size = New System.Drawing.Size(80, 16)
        Me.lblAccountName.TabIndex = 0
        Me.lblAccountName.Text = "Account Name:"
        '
        'txtAccountName
        '
        Me.txtAccountName.Location = New System.Drawing.Point(104, 16)
        Me.txtAccountName.Name = "txtAccountName"
        Me.txtAccountName.ReadOnly = True
        Me.txtAccountName.Size = New System.Drawing.Size(308, 20)
        Me.txtAccountName.TabIndex = 1
        Me.txtAccountName.TabStop = False
        Me.txtAccountName.Text = ""
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(436, 16)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 4
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(436, 48)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "Cancel"
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(436, 168)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 8
        Me.btnHelp.Text = "Help"
        '
        'grpDetails
        '
        Me.grpDetails.Controls.Add(Me.chkPrintCoAddress)
        Me.grpDetails.Controls.Add(Me.cboSignatureLines)
        Me.grpDetails.Controls.Add(Me.lblSignatureLines)
        Me.grpDetails.Controls.Add(Me.txtABAFraction)
        Me.grpDetails.Controls.Add(Me.lblABAFraction)
        Me.grpDetails.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpDetails.Location = New System.Drawing.Point(20, 52)
        Me.grpDetails.Name = "grpDetails"
        Me.grpDetails.Size = New System.Drawing.Size(392, 112)
        Me.grpDetails.TabIndex = 2
        Me.grpDetails.TabStop = False
        Me.grpDetails.Text = "Formatting Details"
        '
        'chkPrintCoAddress
        '
        Me.chkPrintCoAddress.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkPrintCoAddress.Location = New System.Drawing.Point(24, 76)
        Me.chkPrintCoAddress.Name = "chkPrintCoAddress"
        Me.chkPrintCoAddress.Size = New System.Drawing.Size(308, 20)
        Me.chkPrintCoAddress.TabIndex = 4
        Me.chkPrintCoAddress.Text = "Print the company address on each stub."
        '
        'cboSignatureLines
        '
        Me.cboSignatureLines.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSignatureLines.Location = New System.Drawing.Point(116, 48)
        Me.cboSignatureLines.Name = "cboSignatureLines"
        Me.cboSignatureLines.Size = New System.Drawing.Size(184, 21)
        Me.cboSignatureLines.TabIndex = 3
        '
        'lblSignatureLines
        '
        Me.lblSignatureLines.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSignatureLines.Location = New System.Drawing.Point(24, 52)
        Me.lblSignatureLines.Name = "lblSignatureLines"
        Me.lblSignatureLines.Size = New System.Drawing.Size(88, 16)
        Me.lblSignatureLines.TabIndex = 2
        Me.lblSignatureLines.Text = "Signature Lines:"
        '
        'txtABAFraction
        '
        Me.txtABAFraction.Location = New System.Drawing.Point(116, 24)
        Me.txtABAFraction.MaxLength = 20
        Me.txtABAFraction.Name = "txtABAFraction"
        Me.txtABAFraction.Size = New System.Drawing.Size(184, 20)
        Me.txtABAFraction.TabIndex = 1
        Me.txtABAFraction.Text = ""
        '
        'lblABAFraction
        '
        Me.lblABAFraction.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblABAFraction.Location = New System.Drawing.Point(24, 28)
        Me.lblABAFraction.Name = "lblABAFraction"
        Me.lblABAFraction.Size = New System.Drawing.Size(88, 16)
        Me.lblABAFraction.TabIndex = 0
        Me.lblABAFraction.Text = "ABA Fraction:"
        '
        'btnFonts
        '
        Me.btnFonts.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnFonts.Location = New System.Drawing.Point(436, 92)
        Me.btnFonts.Name = "btnFonts"
        Me.btnFonts.Size = New System.Drawing.Size(96, 24)
        Me.btnFonts.TabIndex = 6
        Me.btnFonts.Text = "Font Setup..."
        '
        'btnAlignment
        '
        Me.btnAlignment.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnAlignment.Location = New System.Drawing.Point(436, 124)
        Me.btnAlignment.Name = "btnAlignment"
        Me.btnAlignment.Size = New System.Drawing.Size(96, 24)
        Me.btnAlignment.TabIndex = 7
        Me.btnAlignment.Text = "Alignment Test"
        '
        'btnAdvanced
        '
        Me.btnAdvanced.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnAdvanced.Location = New System.Drawing.Point(436, 372)
        Me.btnAdvanced.Name = "btnAdvanced"
        Me.btnAdvanced.Size = New System.Drawing.Size(96, 24)
        Me.btnAdvanced.TabIndex = 9
        Me.btnAdvanced.Text = "Advanced..."
        '
        'frmCkActModMICR
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(554, 416)
        Me.Controls.Add(Me.btnAdvanced)
        Me.Controls.Add(Me.btnAlignment)
        Me.Controls.Add(Me.btnFonts)
        Me.Controls.Add(Me.grpDetails)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.txtAccountName)
        Me.Controls.Add(Me.lblAccountName)
        Me.Controls.Add(Me.grpBank)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmCkActModMICR"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " MICR Setup"
        Me.grpBank.ResumeLayout(False)
        Me.pnlBank.ResumeLayout(False)
        Me.grpDetails.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
