<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmUtRestore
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

    Friend WithEvents lblBackupFile As System.Windows.Forms.Label
    Friend WithEvents txtBackupFile As System.Windows.Forms.TextBox
    Friend WithEvents lblCoName As System.Windows.Forms.Label
    Friend WithEvents lblCoFile As System.Windows.Forms.Label
    Friend WithEvents txtCoFile As System.Windows.Forms.TextBox
    Friend WithEvents btnFileBrowse As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents txtCoName As System.Windows.Forms.TextBox
    Friend WithEvents lblBackupDate As System.Windows.Forms.Label
    Friend WithEvents txtBackupDate As System.Windows.Forms.TextBox
    Friend WithEvents chkAdvanced As System.Windows.Forms.CheckBox
    Friend WithEvents chk As System.Windows.Forms.CheckBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lblBackupFile = New System.Windows.Forms.Label
        Me.txtBackupFile = New System.Windows.Forms.TextBox
        Me.txtCoName = New System.Windows.Forms.TextBox
        Me.lblCoName = New System.Windows.Forms.Label
        Me.lblCoFile = New System.Windows.Forms.Label
        Me.txtCoFile = New System.Windows.Forms.TextBox
        Me.btnFileBrowse = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.lblBackupDate = New System.Windows.Forms.Label
        Me.txtBackupDate = New System.Windows.Forms.TextBox
        Me.chkAdvanced = New System.Windows.Forms.CheckBox
        Me.chk = New System.Windows.Forms.CheckBox
        Me.SuspendLayout()
        '
        'lblBackupFile
        '
        Me.lblBackupFile.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblBackupFile.Location = New System.Drawing.Point(20, 24)
        Me.lblBackupFile.Name = "lblBackupFile"
        Me.lblBackupFile.Size = New System.Drawing.Size(92, 16)
        Me.lblBackupFile.TabIndex = 0
        Me.lblBackupFile.Text = "From Backup File:"
        '
        'txtBackupFile
        '
        Me.txtBackupFile.Location = New System.Drawing.Point(116, 20)
        Me.txtBackupFile.Name = "txtBackupFile"
        Me.txtBackupFile.ReadOnly = True
        Me.txtBackupFile.Size = New System.Drawing.Size(460, 20)
        Me.txtBackupFile.TabIndex = 1
        Me.txtBackupFile.TabStop = False
        Me.txtBackupFile.Text = ""
        '
        'txtCoName
        '
        Me.txtCoName.Location = New System.Drawing.Point(116, 44)
        Me.txtCoName.Name = "txtCoName"
        Me.txtCoName.ReadOnly = True
        Me.txtCoName.Size = New System.Drawing.Size(460, 20)
        Me.txtCoName.TabIndex = 3
        Me.txtCoName.TabStop = False
        Me.txtCoName.Text = ""
        '
        'lblCoName
        '
        Me.lblCoName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCoName.Location = New System.Drawing.Point(20, 48)
        Me.lblCoName.Name = "lblCoName"
        Me.lblCoName.Size = New System.Drawing.Size(92, 16)
        Me.lblCoName.TabIndex = 2
        Me.lblCoName.Text = "Company Name:"
        '
        'lblCoFile
        '
        Me.lblCoFile.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCoFile.Location = New System.Drawing.Point(20, 112)
        Me.lblCoFile.Name = "lblCoFile"
        Me.lblCoFile.Size = New System.Drawing.Size(92, 16)
        Me.lblCoFile.TabIndex = 6
        Me.lblCoFile.Text = "To Company File:"
        '
        'txtCoFile
        '
        Me.txtCoFile.Location = New System.Drawing.Point(116, 108)
        Me.txtCoFile.Name = "txtCoFile"
        Me.txtCoFile.Size = New System.Drawing.Size(436, 20)
        Me.txtCoFile.TabIndex = 7
        Me.txtCoFile.Text = ""
        '
        'btnFileBrowse
        '
        Me.btnFileBrowse.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnFileBrowse.Location = New System.Drawing.Point(556, 108)
        Me.btnFileBrowse.Name = "btnFileBrowse"
        Me.btnFileBrowse.Size = New System.Drawing.Size(20, 20)
        Me.btnFileBrowse.TabIndex = 8
        Me.btnFileBrowse.TabStop = False
        Me.btnFileBrowse.Text = "..."
        '
        'btnHelp
        '
        Me.btnHelp.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right)
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(480, 168)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 13
        Me.btnHelp.Text = "Help"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(272, 168)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 11
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right)
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(168, 168)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 10
        Me.btnOK.Text = "OK"
        '
        'lblBackupDate
        '
        Me.lblBackupDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblBackupDate.Location = New System.Drawing.Point(20, 72)
        Me.lblBackupDate.Name = "lblBackupDate"
        Me.lblBackupDate.Size = New System.Drawing.Size(92, 16)
        Me.lblBackupDate.TabIndex = 4
        Me.lblBackupDate.Text = "Backup Date:"
        '
        'txtBackupDate
        '
        Me.txtBackupDate.Location = New System.Drawing.Point(116, 68)
        Me.txtBackupDate.Name = "txtBackupDate"
        Me.txtBackupDate.ReadOnly = True
        Me.txtBackupDate.Size = New System.Drawing.Size(183, 20)
        Me.txtBackupDate.TabIndex = 5
        Me.txtBackupDate.TabStop = False
        Me.txtBackupDate.Text = ""
        '
        'chkAdvanced
        '
        Me.chkAdvanced.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right)
        Me.chkAdvanced.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkAdvanced.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkAdvanced.Location = New System.Drawing.Point(376, 168)
        Me.chkAdvanced.Name = "chkAdvanced"
        Me.chkAdvanced.Size = New System.Drawing.Size(96, 24)
        Me.chkAdvanced.TabIndex = 12
        Me.chkAdvanced.Text = "Advanced >>"
        Me.chkAdvanced.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chk
        '
        Me.chk.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chk.Location = New System.Drawing.Point(116, 136)
        Me.chk.Name = "chk"
        Me.chk.Size = New System.Drawing.Size(440, 16)
        Me.chk.TabIndex = 9
        Me.chk.Text = "By default always restore to the common data folder."
        Me.chk.Visible = False
        '
        'frmUtRestore
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(598, 208)
        Me.Controls.Add(Me.chk)
        Me.Controls.Add(Me.chkAdvanced)
        Me.Controls.Add(Me.txtBackupDate)
        Me.Controls.Add(Me.txtCoFile)
        Me.Controls.Add(Me.txtCoName)
        Me.Controls.Add(Me.txtBackupFile)
        Me.Controls.Add(Me.lblBackupDate)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnFileBrowse)
        Me.Controls.Add(Me.lblCoFile)
        Me.Controls.Add(Me.lblCoName)
        Me.Controls.Add(Me.lblBackupFile)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmUtRestore"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " Restore Data"
        Me.ResumeLayout(False)

    End Sub

End Class
