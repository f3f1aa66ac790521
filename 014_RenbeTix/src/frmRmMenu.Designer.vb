Partial Class frmRmMenu
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents txtStatus As System.Windows.Forms.TextBox
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents txtCustomerNo As System.Windows.Forms.TextBox
    Friend WithEvents lblCustomerNo As System.Windows.Forms.Label
    Friend WithEvents lnkPayrollSet As System.Windows.Forms.LinkLabel
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents pic As System.Windows.Forms.PictureBox
    Friend WithEvents lnkPassword As System.Windows.Forms.LinkLabel
    Friend WithEvents grpCompany As System.Windows.Forms.GroupBox
    Friend WithEvents lnkClients As System.Windows.Forms.LinkLabel
    Friend WithEvents grpAdmin As System.Windows.Forms.GroupBox
    Friend WithEvents lnkAddClient As System.Windows.Forms.LinkLabel
    Friend WithEvents txtCoName As System.Windows.Forms.TextBox
    Friend WithEvents lblCoName As System.Windows.Forms.Label
    Friend WithEvents lnkSignIn As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkBillingReport As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkEmployeeSet As System.Windows.Forms.LinkLabel
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lblStatus = New System.Windows.Forms.Label
        Me.txtStatus = New System.Windows.Forms.TextBox
        Me.lblName = New System.Windows.Forms.Label
        Me.txtName = New System.Windows.Forms.TextBox
        Me.btnClose = New System.Windows.Forms.Button
        Me.txtCustomerNo = New System.Windows.Forms.TextBox
        Me.lblCustomerNo = New System.Windows.Forms.Label
        Me.lnkPassword = New System.Windows.Forms.LinkLabel
        Me.grpCompany = New System.Windows.Forms.GroupBox
        Me.lnkEmployeeSet = New System.Windows.Forms.LinkLabel
        Me.lblCoName = New System.Windows.Forms.Label
        Me.lnkAddClient = New System.Windows.Forms.LinkLabel
        Me.lnkPayrollSet = New System.Windows.Forms.LinkLabel
        Me.lnkClients = New System.Windows.Forms.LinkLabel
        Me.txtCoName = New System.Windows.Forms.TextBox
        Me.btnHelp = New System.Windows.Forms.Button
        Me.pic = New System.Windows.Forms.PictureBox
        Me.grpAdmin = New System.Windows.Forms.GroupBox
        Me.lnkBillingReport = New System.Windows.Forms.LinkLabel
        Me.lnkSignIn = New System.Windows.Forms.LinkLabel
        Me.grpCompany.SuspendLayout()
        Me.grpAdmin.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblStatus
        '
        Me.lblStatus.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblStatus.Location = New System.Drawing.Point(16, 84)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(68, 16)
        Me.lblStatus.TabIndex = 4
        Me.lblStatus.Text = "Status:"
        '
        'txtStatus
        '
        Me.txtStatus.Location = New System.Drawing.Point(88, 80)
        Me.txtStatus.Name = "txtStatus"
        Me.txtStatus.ReadOnly = True
        Me.txtStatus.Size = New System.Drawing.Size(72, 20)
        Me.txtStatus.TabIndex = 5
        Me.txtStatus.TabStop = False
        Me.txtStatus.Text = "Off Line"
        '
        'lblName
        '
        Me.lblName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblName.Location = New System.Drawing.Point(16, 56)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(68, 16)
        Me.lblName.TabIndex = 2
        Me.lblName.Text = "Name:"
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(88, 52)
        Me.txtName.Name = "txtName"
        Me.txtName.ReadOnly = True
        Me.txtName.Size = New System.Drawing.Size(156, 20)
        Me.txtName.TabIndex = 3
        Me.txtName.TabStop = False
        Me.txtName.Text = ""
        '
        'btnClose
        '
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClose.Location = New System.Drawing.Point(476, 16)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(96, 24)
        Me.btnClose.TabIndex = 2
        Me.btnClose.Text = "Close"
        '
        'txtCustomerNo
        '
        Me.txtCustomerNo.Location = New System.Drawing.Point(88, 24)
        Me.txtCustomerNo.Name = "txtCustomerNo"
        Me.txtCustomerNo.ReadOnly = True
        Me.txtCustomerNo.Size = New System.Drawing.Size(72, 20)
        Me.txtCustomerNo.TabIndex = 1
        Me.txtCustomerNo.TabStop = False
        Me.txtCustomerNo.Text = ""
        '
        'lblCustomerNo
        '
        Me.lblCustomerNo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCustomerNo.Location = New System.Drawing.Point(16, 28)
        Me.lblCustomerNo.Name = "lblCustomerNo"
        Me.lblCustomerNo.Size = New System.Drawing.Size(68, 16)
        Me.lblCustomerNo.TabIndex = 0
        Me.lblCustomerNo.Text = "Customer No:"
        '
        'lnkPassword
        '
        Me.lnkPassword.Location = New System.Drawing.Point(88, 108)
        Me.lnkPassword.Name = "lnkPassword"
        Me.lnkPassword.Size = New System.Drawing.Size(160, 16)
        Me.lnkPassword.TabIndex = 7
        Me.lnkPassword.TabStop = True
        Me.lnkPassword.Text = "Change Your Password"
        '
        'grpCompany
        '
        Me.grpCompany.Controls.Add(Me.lnkEmployeeSet)
        Me.grpCompany.Controls.Add(Me.lblCoName)
        Me.grpCompany.Controls.Add(Me.lnkAddClient)
        Me.grpCompany.Controls.Add(Me.lnkPayrollSet)
        Me.grpCompany.Controls.Add(Me.lnkClients)
        Me.grpCompany.Controls.Add(Me.txtCoName)
        Me.grpCompany.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpCompany.Location = New System.Drawing.Point(96, 12)
        Me.grpCompany.Name = "grpCompany"
        Me.grpCompany.Size = New System.Drawing.Size(364, 140)
        Me.grpCompany.TabIndex = 0
        Me.grpCompany.TabStop = False
        Me.grpCompany.Text = "Data for Current Company"
        '
        'lnkEmployeeSet
        '
        Me.lnkEmployeeSet.Location = New System.Drawing.Point(216, 80)
        Me.lnkEmployeeSet.Name = "lnkEmployeeSet"
        Me.lnkEmployeeSet.Size = New System.Drawing.Size(128, 16)
        Me.lnkEmployeeSet.TabIndex = 6
        Me.lnkEmployeeSet.TabStop = True
        Me.lnkEmployeeSet.Text = "View New Employees"
        '
        'lblCoName
        '
        Me.lblCoName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCoName.Location = New System.Drawing.Point(16, 28)
        Me.lblCoName.Name = "lblCoName"
        Me.lblCoName.Size = New System.Drawing.Size(52, 16)
        Me.lblCoName.TabIndex = 0
        Me.lblCoName.Text = "Company:"
        '
        'lnkAddClient
        '
        Me.lnkAddClient.Location = New System.Drawing.Point(16, 56)
        Me.lnkAddClient.Name = "lnkAddClient"
        Me.lnkAddClient.Size = New System.Drawing.Size(180, 16)
        Me.lnkAddClient.TabIndex = 2
        Me.lnkAddClient.TabStop = True
        Me.lnkAddClient.Text = "Add a New Client for this Company"
        '
        'lnkPayrollSet
        '
        Me.lnkPayrollSet.Location = New System.Drawing.Point(216, 56)
        Me.lnkPayrollSet.Name = "lnkPayrollSet"
        Me.lnkPayrollSet.Size = New System.Drawing.Size(128, 16)
        Me.lnkPayrollSet.TabIndex = 5
        Me.lnkPayrollSet.TabStop = True
        Me.lnkPayrollSet.Text = "View Payroll Data Sets"
        '
        'lnkClients
        '
        Me.lnkClients.Location = New System.Drawing.Point(16, 80)
        Me.lnkClients.Name = "lnkClients"
        Me.lnkClients.Size = New System.Drawing.Size(180, 16)
        Me.lnkClients.TabIndex = 3
        Me.lnkClients.TabStop = True
        Me.lnkClients.Text = "View All Clients for this Company"
        '
        'txtCoName
        '
        Me.txtCoName.Location = New System.Drawing.Point(72, 24)
        Me.txtCoName.Name = "txtCoName"
        Me.txtCoName.ReadOnly = True
        Me.txtCoName.Size = New System.Drawing.Size(272, 20)
        Me.txtCoName.TabIndex = 1
        Me.txtCoName.TabStop = False
        Me.txtCoName.Text = ""
        '
        'btnHelp
        '
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(476, 48)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 3
        Me.btnHelp.Text = "Help"
        '
        'pic
        '
        Me.pic.BackColor = System.Drawing.Color.Transparent
        Me.pic.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pic.Location = New System.Drawing.Point(16, 20)
        Me.pic.Name = "pic"
        Me.pic.Size = New System.Drawing.Size(60, 72)
        Me.pic.TabIndex = 15
        Me.pic.TabStop = False
        '
        'grpAdmin
        '
        Me.grpAdmin.Controls.Add(Me.lnkBillingReport)
        Me.grpAdmin.Controls.Add(Me.lnkSignIn)
        Me.grpAdmin.Controls.Add(Me.lnkPassword)
        Me.grpAdmin.Controls.Add(Me.txtCustomerNo)
        Me.grpAdmin.Controls.Add(Me.lblCustomerNo)
        Me.grpAdmin.Controls.Add(Me.lblStatus)
        Me.grpAdmin.Controls.Add(Me.txtStatus)
        Me.grpAdmin.Controls.Add(Me.lblName)
        Me.grpAdmin.Controls.Add(Me.txtName)
        Me.grpAdmin.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpAdmin.Location = New System.Drawing.Point(96, 164)
        Me.grpAdmin.Name = "grpAdmin"
        Me.grpAdmin.Size = New System.Drawing.Size(364, 164)
        Me.grpAdmin.TabIndex = 1
        Me.grpAdmin.TabStop = False
        Me.grpAdmin.Text = "Administration Functions"
        '
        'lnkBillingReport
        '
        Me.lnkBillingReport.Location = New System.Drawing.Point(88, 132)
        Me.lnkBillingReport.Name = "lnkBillingReport"
        Me.lnkBillingReport.Size = New System.Drawing.Size(160, 16)
        Me.lnkBillingReport.TabIndex = 8
        Me.lnkBillingReport.TabStop = True
        Me.lnkBillingReport.Text = "View the Billing Report"
        '
        'lnkSignIn
        '
        Me.lnkSignIn.Location = New System.Drawing.Point(172, 84)
        Me.lnkSignIn.Name = "lnkSignIn"
        Me.lnkSignIn.Size = New System.Drawing.Size(52, 16)
        Me.lnkSignIn.TabIndex = 6
        Me.lnkSignIn.TabStop = True
        Me.lnkSignIn.Text = "Sign In"
        '
        'frmRmMenu
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(590, 352)
        Me.Controls.Add(Me.grpAdmin)
        Me.Controls.Add(Me.pic)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.grpCompany)
        Me.Controls.Add(Me.btnClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmRmMenu"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " Remote Data System"
        Me.grpCompany.ResumeLayout(False)
        Me.grpAdmin.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
