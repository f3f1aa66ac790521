Partial Class frmMainDatabaseOption
#Region "Windows Form Designer generated code "
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.rdoJET = New System.Windows.Forms.RadioButton
        Me.btnOK = New System.Windows.Forms.Button
        Me.rdoSQL = New System.Windows.Forms.RadioButton
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnJET = New System.Windows.Forms.Button
        Me.txtJET = New System.Windows.Forms.TextBox
        Me.lblJET = New System.Windows.Forms.Label
        Me.cboSQL = New System.Windows.Forms.ComboBox
        Me.lblSQL = New System.Windows.Forms.Label
        Me.pnlSQL = New System.Windows.Forms.Panel
        Me.txtSQLPassword = New System.Windows.Forms.TextBox
        Me.lblSQLPassword = New System.Windows.Forms.Label
        Me.txtSQLUserName = New System.Windows.Forms.TextBox
        Me.lblSQLUserName = New System.Windows.Forms.Label
        Me.rdoSQLUser = New System.Windows.Forms.RadioButton
        Me.rdoSQLWindows = New System.Windows.Forms.RadioButton
        Me.grp = New System.Windows.Forms.GroupBox
        Me.pnlJET = New System.Windows.Forms.Panel
        Me.pnlSQL.SuspendLayout()
        Me.pnlJET.SuspendLayout()
        Me.SuspendLayout()
        '
        'rdoJET
        '
        Me.rdoJET.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoJET.Location = New System.Drawing.Point(20, 28)
        Me.rdoJET.Name = "rdoJET"
        Me.rdoJET.Size = New System.Drawing.Size(236, 16)
        Me.rdoJET.TabIndex = 0
        Me.rdoJET.Text = "Use a stand-alone database"
        '
        'btnOK
        '
        Me.btnOK.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right)
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(254, 280)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 8
        Me.btnOK.Text = "OK"
        '
        'rdoSQL
        '
        Me.rdoSQL.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoSQL.Location = New System.Drawing.Point(20, 112)
        Me.rdoSQL.Name = "rdoSQL"
        Me.rdoSQL.Size = New System.Drawing.Size(236, 16)
        Me.rdoSQL.TabIndex = 4
        Me.rdoSQL.Text = "Use Microsoft SQL Server ®"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(358, 280)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 9
        Me.btnCancel.Text = "Cancel"
        '
        'btnHelp
        '
        Me.btnHelp.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right)
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(462, 280)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 10
        Me.btnHelp.Text = "Help"
        '
        'btnJET
        '
        Me.btnJET.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnJET.Location = New System.Drawing.Point(500, 0)
        Me.btnJET.Name = "btnJET"
        Me.btnJET.Size = New System.Drawing.Size(22, 20)
        Me.btnJET.TabIndex = 3
        Me.btnJET.TabStop = False
        Me.btnJET.Text = "..."
        '
        'txtJET
        '
        Me.txtJET.Location = New System.Drawing.Point(140, 0)
        Me.txtJET.Name = "txtJET"
        Me.txtJET.Size = New System.Drawing.Size(356, 20)
        Me.txtJET.TabIndex = 2
        Me.txtJET.Text = ""
        '
        'lblJET
        '
        Me.lblJET.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblJET.Location = New System.Drawing.Point(4, 4)
        Me.lblJET.Name = "lblJET"
        Me.lblJET.Size = New System.Drawing.Size(132, 16)
        Me.lblJET.TabIndex = 1
        Me.lblJET.Text = "Folder for Common Data:"
        '
        'cboSQL
        '
        Me.cboSQL.Location = New System.Drawing.Point(136, 0)
        Me.cboSQL.Name = "cboSQL"
        Me.cboSQL.Size = New System.Drawing.Size(388, 21)
        Me.cboSQL.TabIndex = 6
        '
        'lblSQL
        '
        Me.lblSQL.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSQL.Location = New System.Drawing.Point(4, 4)
        Me.lblSQL.Name = "lblSQL"
        Me.lblSQL.Size = New System.Drawing.Size(120, 16)
        Me.lblSQL.TabIndex = 5
        Me.lblSQL.Text = "SQL Server Name:"
        '
        'pnlSQL
        '
        Me.pnlSQL.Controls.Add(Me.txtSQLPassword)
        Me.pnlSQL.Controls.Add(Me.lblSQLPassword)
        Me.pnlSQL.Controls.Add(Me.txtSQLUserName)
        Me.pnlSQL.Controls.Add(Me.lblSQLUserName)
        Me.pnlSQL.Controls.Add(Me.rdoSQLUser)
        Me.pnlSQL.Controls.Add(Me.rdoSQLWindows)
        Me.pnlSQL.Controls.Add(Me.cboSQL)
        Me.pnlSQL.Controls.Add(Me.lblSQL)
        Me.pnlSQL.Location = New System.Drawing.Point(36, 132)
        Me.pnlSQL.Name = "pnlSQL"
        Me.pnlSQL.Size = New System.Drawing.Size(528, 128)
        Me.pnlSQL.TabIndex = 7
        '
        'txtSQLPassword
        '
        Me.txtSQLPassword.Location = New System.Drawing.Point(136, 96)
        Me.txtSQLPassword.Name = "txtSQLPassword"
        Me.txtSQLPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtSQLPassword.Size = New System.Drawing.Size(212, 20)
        Me.txtSQLPassword.TabIndex = 5
        Me.txtSQLPassword.Text = ""
        '
        'lblSQLPassword
        '
        Me.lblSQLPassword.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSQLPassword.Location = New System.Drawing.Point(44, 100)
        Me.lblSQLPassword.Name = "lblSQLPassword"
        Me.lblSQLPassword.Size = New System.Drawing.Size(88, 16)
        Me.lblSQLPassword.TabIndex = 4
        Me.lblSQLPassword.Text = "Password"
        '
        'txtSQLUserName
        '
        Me.txtSQLUserName.Location = New System.Drawing.Point(136, 72)
        Me.txtSQLUserName.Name = "txtSQLUserName"
        Me.txtSQLUserName.Size = New System.Drawing.Size(212, 20)
        Me.txtSQLUserName.TabIndex = 3
        Me.txtSQLUserName.Text = ""
        '
        'lblSQLUserName
        '
        Me.lblSQLUserName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSQLUserName.Location = New System.Drawing.Point(44, 76)
        Me.lblSQLUserName.Name = "lblSQLUserName"
        Me.lblSQLUserName.Size = New System.Drawing.Size(88, 16)
        Me.lblSQLUserName.TabIndex = 2
        Me.lblSQLUserName.Text = "User Name:"
        '
        'rdoSQLUser
        '
        Me.rdoSQLUser.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoSQLUser.Location = New System.Drawing.Point(4, 52)
        Me.rdoSQLUser.Name = "rdoSQLUser"
        Me.rdoSQLUser.Size = New System.Drawing.Size(444, 16)
        Me.rdoSQLUser.TabIndex = 1
        Me.rdoSQLUser.Text = "Use a specific user name and password."
        '
        'rdoSQLWindows
        '
        Me.rdoSQLWindows.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoSQLWindows.Location = New System.Drawing.Point(4, 28)
        Me.rdoSQLWindows.Name = "rdoSQLWindows"
        Me.rdoSQLWindows.Size = New System.Drawing.Size(444, 16)
        Me.rdoSQLWindows.TabIndex = 0
        Me.rdoSQLWindows.Text = "User Windows integrated security (recommended)"
        '
        'grp
        '
        Me.grp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grp.Location = New System.Drawing.Point(20, 88)
        Me.grp.Name = "grp"
        Me.grp.Size = New System.Drawing.Size(532, 8)
        Me.grp.TabIndex = 3
        Me.grp.TabStop = False
        '
        'pnlJET
        '
        Me.pnlJET.Controls.Add(Me.btnJET)
        Me.pnlJET.Controls.Add(Me.txtJET)
        Me.pnlJET.Controls.Add(Me.lblJET)
        Me.pnlJET.Location = New System.Drawing.Point(36, 48)
        Me.pnlJET.Name = "pnlJET"
        Me.pnlJET.Size = New System.Drawing.Size(528, 28)
        Me.pnlJET.TabIndex = 11
        '
        'frmMainDatabaseOption
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(578, 332)
        Me.Controls.Add(Me.pnlJET)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.rdoJET)
        Me.Controls.Add(Me.grp)
        Me.Controls.Add(Me.pnlSQL)
        Me.Controls.Add(Me.rdoSQL)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmMainDatabaseOption"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " Database Option"
        Me.pnlSQL.ResumeLayout(False)
        Me.pnlJET.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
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

    Friend WithEvents btnBrowse As System.Windows.Forms.Button
    Friend WithEvents chk As System.Windows.Forms.CheckBox
    Friend WithEvents hlp As System.Windows.Forms.HelpProvider
    Friend WithEvents rdoJET As System.Windows.Forms.RadioButton
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents rdoSQL As System.Windows.Forms.RadioButton
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnJET As System.Windows.Forms.Button
    Friend WithEvents txtJET As System.Windows.Forms.TextBox
    Friend WithEvents lblJET As System.Windows.Forms.Label
    Friend WithEvents cboSQL As System.Windows.Forms.ComboBox
    Friend WithEvents lblSQL As System.Windows.Forms.Label
    Friend WithEvents rdoSQLWindows As System.Windows.Forms.RadioButton
    Friend WithEvents rdoSQLUser As System.Windows.Forms.RadioButton
    Friend WithEvents lblSQLUserName As System.Windows.Forms.Label
    Friend WithEvents txtSQLUserName As System.Windows.Forms.TextBox
    Friend WithEvents txtSQLPassword As System.Windows.Forms.TextBox
    Friend WithEvents lblSQLPassword As System.Windows.Forms.Label
    Friend WithEvents grp As System.Windows.Forms.GroupBox
    Friend WithEvents pnlSQL As System.Windows.Forms.Panel
    Friend WithEvents pnlJET As System.Windows.Forms.Panel
#End Region

End Class
