Partial Class frmUserLogon

#Region " Windows Form Designer generated code "

    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents lblLogonName As System.Windows.Forms.Label
    Friend WithEvents txtLogonName As System.Windows.Forms.TextBox
    Friend WithEvents lblPassword As System.Windows.Forms.Label
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents lblHeading As System.Windows.Forms.Label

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

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.lblLogonName = New System.Windows.Forms.Label()
        Me.txtLogonName = New System.Windows.Forms.TextBox()
        Me.lblPassword = New System.Windows.Forms.Label()
        Me.txtPassword = New System.Windows.Forms.TextBox()
        Me.lblHeading = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(164, 124)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(60, 124)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 4
        Me.btnOK.Text = "OK"
        '
        'lblLogonName
        '
        Me.lblLogonName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblLogonName.Location = New System.Drawing.Point(32, 60)
        Me.lblLogonName.Name = "lblLogonName"
        Me.lblLogonName.Size = New System.Drawing.Size(84, 16)
        Me.lblLogonName.TabIndex = 0
        Me.lblLogonName.Text = "Logon Name:"
        '
        'txtLogonName
        '
        Me.txtLogonName.Location = New System.Drawing.Point(120, 56)
        Me.txtLogonName.MaxLength = 30
        Me.txtLogonName.Name = "txtLogonName"
        Me.txtLogonName.Size = New System.Drawing.Size(152, 20)
        Me.txtLogonName.TabIndex = 1
        '
        'lblPassword
        '
        Me.lblPassword.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPassword.Location = New System.Drawing.Point(52, 92)
        Me.lblPassword.Name = "lblPassword"
        Me.lblPassword.Size = New System.Drawing.Size(64, 16)
        Me.lblPassword.TabIndex = 2
        Me.lblPassword.Text = "Password:"
        '
        'txtPassword
        '
        Me.txtPassword.Location = New System.Drawing.Point(120, 88)
        Me.txtPassword.MaxLength = 16
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.Size = New System.Drawing.Size(152, 20)
        Me.txtPassword.TabIndex = 3
        '
        'lblHeading
        '
        Me.lblHeading.Location = New System.Drawing.Point(20, 16)
        Me.lblHeading.Name = "lblHeading"
        Me.lblHeading.Size = New System.Drawing.Size(276, 32)
        Me.lblHeading.TabIndex = 6
        Me.lblHeading.Text = "Enter your logon name and password."
        Me.lblHeading.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'frmUserLogon
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(318, 164)
        Me.ControlBox = False
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnCancel, Me.btnOK, Me.lblLogonName, Me.txtLogonName, Me.lblPassword, Me.txtPassword, Me.lblHeading})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmUserLogon"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " Logon"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

End Class
