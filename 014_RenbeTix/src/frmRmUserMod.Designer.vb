Partial Class frmRmUserMod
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

    Friend WithEvents lblUserName As System.Windows.Forms.Label
    Friend WithEvents txtUserName As System.Windows.Forms.TextBox
    Friend WithEvents cboPrefix As System.Windows.Forms.ComboBox
    Friend WithEvents lblPrefix As System.Windows.Forms.Label
    Friend WithEvents txtFirstName As System.Windows.Forms.TextBox
    Friend WithEvents lblFirstName As System.Windows.Forms.Label
    Friend WithEvents txtLastName As System.Windows.Forms.TextBox
    Friend WithEvents lblLastName As System.Windows.Forms.Label
    Friend WithEvents txtOrganization As System.Windows.Forms.TextBox
    Friend WithEvents lblOrganization As System.Windows.Forms.Label
    Friend WithEvents txtTelephone As System.Windows.Forms.TextBox
    Friend WithEvents lblTelephone As System.Windows.Forms.Label
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents lblEmail As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents txtCoName As System.Windows.Forms.TextBox
    Friend WithEvents lblCoName As System.Windows.Forms.Label
    Friend WithEvents lnkPasswordReset As System.Windows.Forms.LinkLabel
    Friend WithEvents pic As System.Windows.Forms.PictureBox
    Friend WithEvents chkEmail As System.Windows.Forms.CheckBox

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmRmUserMod))
        Me.lblUserName = New System.Windows.Forms.Label
        Me.txtUserName = New System.Windows.Forms.TextBox
        Me.cboPrefix = New System.Windows.Forms.ComboBox
        Me.lblPrefix = New System.Windows.Forms.Label
        Me.txtFirstName = New System.Windows.Forms.TextBox
        Me.lblFirstName = New System.Windows.Forms.Label
        Me.txtLastName = New System.Windows.Forms.TextBox
        Me.lblLastName = New System.Windows.Forms.Label
        Me.txtOrganization = New System.Windows.Forms.TextBox
        Me.lblOrganization = New System.Windows.Forms.Label
        Me.txtTelephone = New System.Windows.Forms.TextBox
        Me.lblTelephone = New System.Windows.Forms.Label
        Me.txtEmail = New System.Windows.Forms.TextBox
        Me.lblEmail = New System.Windows.Forms.Label
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.txtCoName = New System.Windows.Forms.TextBox
        Me.lblCoName = New System.Windows.Forms.Label
        Me.lnkPasswordReset = New System.Windows.Forms.LinkLabel
        Me.pic = New System.Windows.Forms.PictureBox
        Me.chkEmail = New System.Windows.Forms.CheckBox
        Me.SuspendLayout()
        '
        'lblUserName
        '
        Me.lblUserName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblUserName.Location = New System.Drawing.Point(104, 52)
        Me.lblUserName.Name = "lblUserName"
        Me.lblUserName.Size = New System.Drawing.Size(76, 16)
        Me.lblUserName.TabIndex = 2
        Me.lblUserName.Text = "User Name:"
        '
        'txtUserName
        '
        Me.txtUserName.Location = New System.Drawing.Point(184, 48)
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.Size = New System.Drawing.Size(108, 20)
        Me.txtUserName.TabIndex = 3
        Me.txtUserName.Text = ""
        '
        'cboPrefix
        '
        Me.cboPrefix.Items.AddRange(New Object() {"Dr", "Miss", "Mr", "Mrs", "Ms", "Prof"})
        Me.cboPrefix.Location = New System.Drawing.Point(184, 76)
        Me.cboPrefix.Name = "cboPrefix"
        Me.cboPrefix.Size = New System.Drawing.Size(64, 21)
        Me.cboPrefix.TabIndex = 6
        '
        'lblPrefix
        '
        Me.lblPrefix.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPrefix.Location = New System.Drawing.Point(104, 80)
        Me.lblPrefix.Name = "lblPrefix"
        Me.lblPrefix.Size = New System.Drawing.Size(76, 16)
        Me.lblPrefix.TabIndex = 5
        Me.lblPrefix.Text = "Title:"
        '
        'txtFirstName
        '
        Me.txtFirstName.Location = New System.Drawing.Point(184, 104)
        Me.txtFirstName.Name = "txtFirstName"
        Me.txtFirstName.Size = New System.Drawing.Size(108, 20)
        Me.txtFirstName.TabIndex = 8
        Me.txtFirstName.Text = ""
        '
        'lblFirstName
        '
        Me.lblFirstName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblFirstName.Location = New System.Drawing.Point(104, 108)
        Me.lblFirstName.Name = "lblFirstName"
        Me.lblFirstName.Size = New System.Drawing.Size(76, 16)
        Me.lblFirstName.TabIndex = 7
        Me.lblFirstName.Text = "First Name:"
        '
        'txtLastName
        '
        Me.txtLastName.Location = New System.Drawing.Point(184, 132)
        Me.txtLastName.Name = "txtLastName"
        Me.txtLastName.Size = New System.Drawing.Size(108, 20)
        Me.txtLastName.TabIndex = 10
        Me.txtLastName.Text = ""
        '
        'lblLastName
        '
        Me.lblLastName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblLastName.Location = New System.Drawing.Point(104, 136)
        Me.lblLastName.Name = "lblLastName"
        Me.lblLastName.Size = New System.Drawing.Size(76, 16)
        Me.lblLastName.TabIndex = 9
        Me.lblLastName.Text = "Last Name:"
        '
        'txtOrganization
        '
        Me.txtOrganization.Location = New System.Drawing.Point(184, 160)
        Me.txtOrganization.Name = "txtOrganization"
        Me.txtOrganization.Size = New System.Drawing.Size(172, 20)
        Me.txtOrganization.TabIndex = 12
        Me.txtOrganization.Text = ""
        '
        'lblOrganization
        '
        Me.lblOrganization.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblOrganization.Location = New System.Drawing.Point(104, 164)
        Me.lblOrganization.Name = "lblOrganization"
        Me.lblOrganization.Size = New System.Drawing.Size(76, 16)
        Me.lblOrganization.TabIndex = 11
        Me.lblOrganization.Text = "Organization:"
        '
        'txtTelephone
        '
        Me.txtTelephone.Location = New System.Drawing.Point(184, 188)
        Me.txtTelephone.Name = "txtTelephone"
        Me.txtTelephone.Size = New System.Drawing.Size(108, 20)
        Me.txtTelephone.TabIndex = 14
        Me.txtTelephone.Text = ""
        '
        'lblTelephone
        '
        Me.lblTelephone.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTelephone.Location = New System.Drawing.Point(104, 192)
        Me.lblTelephone.Name = "lblTelephone"
        Me.lblTelephone.Size = New System.Drawing.Size(76, 16)
        Me.lblTelephone.TabIndex = 13
        Me.lblTelephone.Text = "Telephone:"
        '
        'txtEmail
        '
        Me.txtEmail.Location = New System.Drawing.Point(184, 216)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(212, 20)
        Me.txtEmail.TabIndex = 16
        Me.txtEmail.Text = ""
        '
        'lblEmail
        '
        Me.lblEmail.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblEmail.Location = New System.Drawing.Point(104, 220)
        Me.lblEmail.Name = "lblEmail"
        Me.lblEmail.Size = New System.Drawing.Size(76, 16)
        Me.lblEmail.TabIndex = 15
        Me.lblEmail.Text = "Email Address:"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(420, 12)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 18
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(420, 44)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 19
        Me.btnCancel.Text = "Cancel"
        '
        'btnHelp
        '
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(420, 76)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 20
        Me.btnHelp.Text = "Help"
        '
        'txtCoName
        '
        Me.txtCoName.Location = New System.Drawing.Point(184, 12)
        Me.txtCoName.Name = "txtCoName"
        Me.txtCoName.ReadOnly = True
        Me.txtCoName.Size = New System.Drawing.Size(212, 20)
        Me.txtCoName.TabIndex = 1
        Me.txtCoName.TabStop = False
        Me.txtCoName.Text = ""
        '
        'lblCoName
        '
        Me.lblCoName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCoName.Location = New System.Drawing.Point(104, 16)
        Me.lblCoName.Name = "lblCoName"
        Me.lblCoName.Size = New System.Drawing.Size(76, 16)
        Me.lblCoName.TabIndex = 0
        Me.lblCoName.Text = "Company:"
        '
        'lnkPasswordReset
        '
        Me.lnkPasswordReset.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lnkPasswordReset.Location = New System.Drawing.Point(300, 52)
        Me.lnkPasswordReset.Name = "lnkPasswordReset"
        Me.lnkPasswordReset.Size = New System.Drawing.Size(88, 16)
        Me.lnkPasswordReset.TabIndex = 4
        Me.lnkPasswordReset.TabStop = True
        Me.lnkPasswordReset.Text = "Reset Password"
        Me.lnkPasswordReset.Visible = False
        '
        'pic
        '
        Me.pic.BackColor = System.Drawing.Color.Transparent
        Me.pic.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pic.Image = CType(resources.GetObject("pic.Image"), System.Drawing.Image)
        Me.pic.Location = New System.Drawing.Point(20, 16)
        Me.pic.Name = "pic"
        Me.pic.Size = New System.Drawing.Size(60, 72)
        Me.pic.TabIndex = 24
        Me.pic.TabStop = False
        '
        'chkEmail
        '
        Me.chkEmail.Location = New System.Drawing.Point(184, 248)
        Me.chkEmail.Name = "chkEmail"
        Me.chkEmail.Size = New System.Drawing.Size(220, 16)
        Me.chkEmail.TabIndex = 17
        Me.chkEmail.Text = "Send instructions via email."
        '
        'frmRmUserMod
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(534, 296)
        Me.Controls.Add(Me.chkEmail)
        Me.Controls.Add(Me.pic)
        Me.Controls.Add(Me.lnkPasswordReset)
        Me.Controls.Add(Me.txtCoName)
        Me.Controls.Add(Me.lblCoName)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.txtEmail)
        Me.Controls.Add(Me.lblEmail)
        Me.Controls.Add(Me.txtTelephone)
        Me.Controls.Add(Me.lblTelephone)
        Me.Controls.Add(Me.txtOrganization)
        Me.Controls.Add(Me.lblOrganization)
        Me.Controls.Add(Me.txtLastName)
        Me.Controls.Add(Me.lblLastName)
        Me.Controls.Add(Me.txtFirstName)
        Me.Controls.Add(Me.lblFirstName)
        Me.Controls.Add(Me.lblPrefix)
        Me.Controls.Add(Me.cboPrefix)
        Me.Controls.Add(Me.txtUserName)
        Me.Controls.Add(Me.lblUserName)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmRmUserMod"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Remote Data System Client"
        Me.ResumeLayout(False)

    End Sub

End Class
