<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUserMod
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
    Friend WithEvents lblLast As System.Windows.Forms.Label
    Friend WithEvents txtLast As System.Windows.Forms.TextBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents txtFirst As System.Windows.Forms.TextBox
    Friend WithEvents lblFirst As System.Windows.Forms.Label
    Friend WithEvents txtMiddle As System.Windows.Forms.TextBox
    Friend WithEvents lblMiddle As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnPassword As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents chkAddUser As System.Windows.Forms.CheckBox
    Friend WithEvents chkAddCompany As System.Windows.Forms.CheckBox
    Friend WithEvents lblLogon As System.Windows.Forms.Label
    Friend WithEvents txtLogon As System.Windows.Forms.TextBox
    Friend WithEvents chkModifySystem As System.Windows.Forms.CheckBox
    Friend WithEvents btnPermissions As System.Windows.Forms.Button
    Friend WithEvents grp As System.Windows.Forms.GroupBox
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents lblPassword As System.Windows.Forms.Label
    Friend WithEvents chkDDOriginator As System.Windows.Forms.CheckBox
    Friend WithEvents chkRestoreData As System.Windows.Forms.CheckBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblLast = New System.Windows.Forms.Label
        Me.txtLast = New System.Windows.Forms.TextBox
        Me.btnOK = New System.Windows.Forms.Button
        Me.txtFirst = New System.Windows.Forms.TextBox
        Me.lblFirst = New System.Windows.Forms.Label
        Me.txtMiddle = New System.Windows.Forms.TextBox
        Me.lblMiddle = New System.Windows.Forms.Label
        Me.txtLogon = New System.Windows.Forms.TextBox
        Me.lblLogon = New System.Windows.Forms.Label
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnPermissions = New System.Windows.Forms.Button
        Me.btnPassword = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.chkAddUser = New System.Windows.Forms.CheckBox
        Me.chkAddCompany = New System.Windows.Forms.CheckBox
        Me.chkModifySystem = New System.Windows.Forms.CheckBox
        Me.grp = New System.Windows.Forms.GroupBox
        Me.chkRestoreData = New System.Windows.Forms.CheckBox
        Me.chkDDOriginator = New System.Windows.Forms.CheckBox
        Me.txtPassword = New System.Windows.Forms.TextBox
        Me.lblPassword = New System.Windows.Forms.Label
        Me.grp.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblLast
        '
        Me.lblLast.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblLast.Location = New System.Drawing.Point(28, 80)
        Me.lblLast.Name = "lblLast"
        Me.lblLast.Size = New System.Drawing.Size(84, 16)
        Me.lblLast.TabIndex = 4
        Me.lblLast.Text = "Last Name:"
        '
        'txtLast
        '
        Me.txtLast.Location = New System.Drawing.Point(116, 76)
        Me.txtLast.MaxLength = 30
        Me.txtLast.Name = "txtLast"
        Me.txtLast.Size = New System.Drawing.Size(144, 20)
        Me.txtLast.TabIndex = 5
        Me.txtLast.Text = ""
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(284, 20)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(132, 24)
        Me.btnOK.TabIndex = 11
        Me.btnOK.Text = "OK"
        '
        'txtFirst
        '
        Me.txtFirst.Location = New System.Drawing.Point(116, 20)
        Me.txtFirst.MaxLength = 30
        Me.txtFirst.Name = "txtFirst"
        Me.txtFirst.Size = New System.Drawing.Size(144, 20)
        Me.txtFirst.TabIndex = 1
        Me.txtFirst.Text = ""
        '
        'lblFirst
        '
        Me.lblFirst.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblFirst.Location = New System.Drawing.Point(28, 24)
        Me.lblFirst.Name = "lblFirst"
        Me.lblFirst.Size = New System.Drawing.Size(84, 16)
        Me.lblFirst.TabIndex = 0
        Me.lblFirst.Text = "First Name:"
        '
        'txtMiddle
        '
        Me.txtMiddle.Location = New System.Drawing.Point(116, 48)
        Me.txtMiddle.MaxLength = 30
        Me.txtMiddle.Name = "txtMiddle"
        Me.txtMiddle.Size = New System.Drawing.Size(144, 20)
        Me.txtMiddle.TabIndex = 3
        Me.txtMiddle.Text = ""
        '
        'lblMiddle
        '
        Me.lblMiddle.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblMiddle.Location = New System.Drawing.Point(28, 52)
        Me.lblMiddle.Name = "lblMiddle"
        Me.lblMiddle.Size = New System.Drawing.Size(84, 16)
        Me.lblMiddle.TabIndex = 2
        Me.lblMiddle.Text = "Middle Name:"
        '
        'txtLogon
        '
        Me.txtLogon.Location = New System.Drawing.Point(116, 104)
        Me.txtLogon.MaxLength = 30
        Me.txtLogon.Name = "txtLogon"
        Me.txtLogon.Size = New System.Drawing.Size(144, 20)
        Me.txtLogon.TabIndex = 7
        Me.txtLogon.Text = ""
        '
        'lblLogon
        '
        Me.lblLogon.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblLogon.Location = New System.Drawing.Point(28, 108)
        Me.lblLogon.Name = "lblLogon"
        Me.lblLogon.Size = New System.Drawing.Size(84, 16)
        Me.lblLogon.TabIndex = 6
        Me.lblLogon.Text = "Logon Name:"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(284, 52)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(132, 24)
        Me.btnCancel.TabIndex = 12
        Me.btnCancel.Text = "Cancel"
        '
        'btnPermissions
        '
        Me.btnPermissions.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnPermissions.Location = New System.Drawing.Point(284, 84)
        Me.btnPermissions.Name = "btnPermissions"
        Me.btnPermissions.Size = New System.Drawing.Size(132, 24)
        Me.btnPermissions.TabIndex = 13
        Me.btnPermissions.Text = "Company Permissions..."
        '
        'btnPassword
        '
        Me.btnPassword.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnPassword.Location = New System.Drawing.Point(284, 116)
        Me.btnPassword.Name = "btnPassword"
        Me.btnPassword.Size = New System.Drawing.Size(132, 24)
        Me.btnPassword.TabIndex = 14
        Me.btnPassword.Text = "Reset Password"
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(284, 148)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(132, 24)
        Me.btnHelp.TabIndex = 15
        Me.btnHelp.Text = "Help"
        '
        'chkAddUser
        '
        Me.chkAddUser.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkAddUser.Location = New System.Drawing.Point(20, 56)
        Me.chkAddUser.Name = "chkAddUser"
        Me.chkAddUser.Size = New System.Drawing.Size(352, 16)
        Me.chkAddUser.TabIndex = 1
        Me.chkAddUser.Text = "Can add, modify, and delete users."
        '
        'chkAddCompany
        '
        Me.chkAddCompany.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkAddCompany.Location = New System.Drawing.Point(20, 84)
        Me.chkAddCompany.Name = "chkAddCompany"
        Me.chkAddCompany.Size = New System.Drawing.Size(352, 16)
        Me.chkAddCompany.TabIndex = 2
        Me.chkAddCompany.Text = "Can add and delete companies."
        '
        'chkModifySystem
        '
        Me.chkModifySystem.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkModifySystem.Location = New System.Drawing.Point(20, 28)
        Me.chkModifySystem.Name = "chkModifySystem"
        Me.chkModifySystem.Size = New System.Drawing.Size(352, 16)
        Me.chkModifySystem.TabIndex = 0
        Me.chkModifySystem.Text = "Can modify system settings."
        '
        'grp
        '
        Me.grp.Controls.Add(Me.chkRestoreData)
        Me.grp.Controls.Add(Me.chkDDOriginator)
        Me.grp.Controls.Add(Me.chkModifySystem)
        Me.grp.Controls.Add(Me.chkAddCompany)
        Me.grp.Controls.Add(Me.chkAddUser)
        Me.grp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grp.Location = New System.Drawing.Point(20, 184)
        Me.grp.Name = "grp"
        Me.grp.Size = New System.Drawing.Size(396, 172)
        Me.grp.TabIndex = 10
        Me.grp.TabStop = False
        Me.grp.Text = "System Permissions"
        '
        'chkRestoreData
        '
        Me.chkRestoreData.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkRestoreData.Location = New System.Drawing.Point(20, 112)
        Me.chkRestoreData.Name = "chkRestoreData"
        Me.chkRestoreData.Size = New System.Drawing.Size(352, 16)
        Me.chkRestoreData.TabIndex = 3
        Me.chkRestoreData.Text = "Can restore company data from backup."
        '
        'chkDDOriginator
        '
        Me.chkDDOriginator.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkDDOriginator.Location = New System.Drawing.Point(20, 140)
        Me.chkDDOriginator.Name = "chkDDOriginator"
        Me.chkDDOriginator.Size = New System.Drawing.Size(352, 16)
        Me.chkDDOriginator.TabIndex = 4
        Me.chkDDOriginator.Text = "Can add, modify, and delete direct deposit originators."
        '
        'txtPassword
        '
        Me.txtPassword.Location = New System.Drawing.Point(116, 132)
        Me.txtPassword.MaxLength = 30
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.Size = New System.Drawing.Size(144, 20)
        Me.txtPassword.TabIndex = 9
        Me.txtPassword.Text = ""
        '
        'lblPassword
        '
        Me.lblPassword.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPassword.Location = New System.Drawing.Point(28, 136)
        Me.lblPassword.Name = "lblPassword"
        Me.lblPassword.Size = New System.Drawing.Size(84, 16)
        Me.lblPassword.TabIndex = 8
        Me.lblPassword.Text = "Initial Password:"
        '
        'frmUserMod
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(434, 380)
        Me.Controls.Add(Me.txtPassword)
        Me.Controls.Add(Me.lblPassword)
        Me.Controls.Add(Me.grp)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnPassword)
        Me.Controls.Add(Me.btnPermissions)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.txtLogon)
        Me.Controls.Add(Me.lblLogon)
        Me.Controls.Add(Me.txtMiddle)
        Me.Controls.Add(Me.lblMiddle)
        Me.Controls.Add(Me.txtFirst)
        Me.Controls.Add(Me.lblFirst)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.txtLast)
        Me.Controls.Add(Me.lblLast)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.Name = "frmUserMod"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.grp.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
