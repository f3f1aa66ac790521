<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTechSupport_Email
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents txt As System.Windows.Forms.TextBox
    Friend WithEvents btnSend As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents lblMessage As System.Windows.Forms.Label
    Friend WithEvents prg As System.Windows.Forms.ProgressBar
    Friend WithEvents lblBackup As System.Windows.Forms.Label
    Friend WithEvents chkBackup As System.Windows.Forms.CheckBox
    Friend WithEvents chkCoList As System.Windows.Forms.CheckBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.txt = New System.Windows.Forms.TextBox
        Me.btnSend = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.lblMessage = New System.Windows.Forms.Label
        Me.chkBackup = New System.Windows.Forms.CheckBox
        Me.prg = New System.Windows.Forms.ProgressBar
        Me.lblBackup = New System.Windows.Forms.Label
        Me.chkCoList = New System.Windows.Forms.CheckBox
        Me.SuspendLayout()
        '
        'txt
        '
        Me.txt.AcceptsReturn = True
        Me.txt.AcceptsTab = True
        Me.txt.Location = New System.Drawing.Point(20, 36)
        Me.txt.Multiline = True
        Me.txt.Name = "txt"
        Me.txt.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txt.Size = New System.Drawing.Size(380, 164)
        Me.txt.TabIndex = 1
        Me.txt.Text = ""
        '
        'btnSend
        '
        Me.btnSend.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSend.Location = New System.Drawing.Point(200, 288)
        Me.btnSend.Name = "btnSend"
        Me.btnSend.Size = New System.Drawing.Size(96, 24)
        Me.btnSend.TabIndex = 6
        Me.btnSend.Text = "Send"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(304, 288)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 7
        Me.btnCancel.Text = "Cancel"
        '
        'lblMessage
        '
        Me.lblMessage.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblMessage.Location = New System.Drawing.Point(22, 20)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(124, 16)
        Me.lblMessage.TabIndex = 0
        Me.lblMessage.Text = "Type a Brief Message:"
        '
        'chkBackup
        '
        Me.chkBackup.Checked = True
        Me.chkBackup.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkBackup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkBackup.Location = New System.Drawing.Point(20, 232)
        Me.chkBackup.Name = "chkBackup"
        Me.chkBackup.Size = New System.Drawing.Size(376, 16)
        Me.chkBackup.TabIndex = 3
        Me.chkBackup.Text = "Attach a backup of the current company's data."
        '
        'prg
        '
        Me.prg.Location = New System.Drawing.Point(88, 252)
        Me.prg.Name = "prg"
        Me.prg.Size = New System.Drawing.Size(312, 12)
        Me.prg.TabIndex = 5
        '
        'lblBackup
        '
        Me.lblBackup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblBackup.Location = New System.Drawing.Point(40, 252)
        Me.lblBackup.Name = "lblBackup"
        Me.lblBackup.Size = New System.Drawing.Size(46, 16)
        Me.lblBackup.TabIndex = 4
        Me.lblBackup.Text = "Backup:"
        '
        'chkCoList
        '
        Me.chkCoList.Checked = True
        Me.chkCoList.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkCoList.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkCoList.Location = New System.Drawing.Point(20, 208)
        Me.chkCoList.Name = "chkCoList"
        Me.chkCoList.Size = New System.Drawing.Size(376, 16)
        Me.chkCoList.TabIndex = 2
        Me.chkCoList.Text = "Include a list of all companies."
        '
        'frmTechSupport_Email
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(422, 324)
        Me.Controls.Add(Me.chkCoList)
        Me.Controls.Add(Me.lblBackup)
        Me.Controls.Add(Me.prg)
        Me.Controls.Add(Me.chkBackup)
        Me.Controls.Add(Me.lblMessage)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSend)
        Me.Controls.Add(Me.txt)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmTechSupport_Email"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Send Email to RenbeTix Technical Support"
        Me.ResumeLayout(False)

    End Sub

End Class
