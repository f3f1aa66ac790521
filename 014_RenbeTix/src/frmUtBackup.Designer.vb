Partial Class frmUtBackup
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents lblFile As System.Windows.Forms.Label
    Friend WithEvents txtFile As System.Windows.Forms.TextBox
    Friend WithEvents btnFileBrowse As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents chkAdvanced As System.Windows.Forms.CheckBox
    Friend WithEvents prg As System.Windows.Forms.ProgressBar
    Friend WithEvents chkFormat As System.Windows.Forms.CheckBox
    Friend WithEvents lblProgress As System.Windows.Forms.Label
    Friend WithEvents lblMaxSize As System.Windows.Forms.Label
    Friend WithEvents txtMaxSize As System.Windows.Forms.TextBox
    Friend WithEvents rdoSingle As System.Windows.Forms.RadioButton
    Friend WithEvents rdoMulti As System.Windows.Forms.RadioButton
    Friend WithEvents rdoSplit As System.Windows.Forms.RadioButton

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblName = New System.Windows.Forms.Label
        Me.txtName = New System.Windows.Forms.TextBox
        Me.lblFile = New System.Windows.Forms.Label
        Me.txtFile = New System.Windows.Forms.TextBox
        Me.btnFileBrowse = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.chkAdvanced = New System.Windows.Forms.CheckBox
        Me.prg = New System.Windows.Forms.ProgressBar
        Me.chkFormat = New System.Windows.Forms.CheckBox
        Me.lblProgress = New System.Windows.Forms.Label
        Me.lblMaxSize = New System.Windows.Forms.Label
        Me.txtMaxSize = New System.Windows.Forms.TextBox
        Me.rdoSingle = New System.Windows.Forms.RadioButton
        Me.rdoMulti = New System.Windows.Forms.RadioButton
        Me.rdoSplit = New System.Windows.Forms.RadioButton
        Me.SuspendLayout()
        '
        'lblName
        '
        Me.lblName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblName.Location = New System.Drawing.Point(28, 20)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(84, 16)
        Me.lblName.TabIndex = 0
        Me.lblName.Text = "Company Name:"
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(116, 18)
        Me.txtName.Name = "txtName"
        Me.txtName.ReadOnly = True
        Me.txtName.Size = New System.Drawing.Size(464, 20)
        Me.txtName.TabIndex = 1
        Me.txtName.TabStop = False
        Me.txtName.Text = ""
        '
        'lblFile
        '
        Me.lblFile.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblFile.Location = New System.Drawing.Point(28, 56)
        Me.lblFile.Name = "lblFile"
        Me.lblFile.Size = New System.Drawing.Size(84, 16)
        Me.lblFile.TabIndex = 2
        Me.lblFile.Text = "Backup File:"
        '
        'txtFile
        '
        Me.txtFile.Location = New System.Drawing.Point(116, 52)
        Me.txtFile.Name = "txtFile"
        Me.txtFile.Size = New System.Drawing.Size(440, 20)
        Me.txtFile.TabIndex = 3
        Me.txtFile.Text = ""
        '
        'btnFileBrowse
        '
        Me.btnFileBrowse.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnFileBrowse.Location = New System.Drawing.Point(560, 52)
        Me.btnFileBrowse.Name = "btnFileBrowse"
        Me.btnFileBrowse.Size = New System.Drawing.Size(20, 20)
        Me.btnFileBrowse.TabIndex = 4
        Me.btnFileBrowse.TabStop = False
        Me.btnFileBrowse.Text = "..."
        '
        'btnHelp
        '
        Me.btnHelp.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right)
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(484, 216)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 16
        Me.btnHelp.Text = "Help"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right)
        Me.btnCancel.CausesValidation = False
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(276, 216)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 14
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right)
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(172, 216)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 13
        Me.btnOK.Text = "OK"
        '
        'chkAdvanced
        '
        Me.chkAdvanced.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right)
        Me.chkAdvanced.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkAdvanced.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkAdvanced.Location = New System.Drawing.Point(380, 216)
        Me.chkAdvanced.Name = "chkAdvanced"
        Me.chkAdvanced.Size = New System.Drawing.Size(96, 24)
        Me.chkAdvanced.TabIndex = 15
        Me.chkAdvanced.Text = "Advanced >>"
        Me.chkAdvanced.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'prg
        '
        Me.prg.Location = New System.Drawing.Point(104, 248)
        Me.prg.Name = "prg"
        Me.prg.Size = New System.Drawing.Size(440, 16)
        Me.prg.TabIndex = 12
        Me.prg.Visible = False
        '
        'chkFormat
        '
        Me.chkFormat.Enabled = False
        Me.chkFormat.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkFormat.Location = New System.Drawing.Point(131, 132)
        Me.chkFormat.Name = "chkFormat"
        Me.chkFormat.Size = New System.Drawing.Size(280, 16)
        Me.chkFormat.TabIndex = 7
        Me.chkFormat.Text = "Automatically format each disk before writing."
        Me.chkFormat.Visible = False
        '
        'lblProgress
        '
        Me.lblProgress.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblProgress.Location = New System.Drawing.Point(16, 248)
        Me.lblProgress.Name = "lblProgress"
        Me.lblProgress.Size = New System.Drawing.Size(84, 16)
        Me.lblProgress.TabIndex = 11
        Me.lblProgress.Text = "Progress:"
        Me.lblProgress.Visible = False
        '
        'lblMaxSize
        '
        Me.lblMaxSize.Enabled = False
        Me.lblMaxSize.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblMaxSize.Location = New System.Drawing.Point(132, 180)
        Me.lblMaxSize.Name = "lblMaxSize"
        Me.lblMaxSize.Size = New System.Drawing.Size(170, 16)
        Me.lblMaxSize.TabIndex = 9
        Me.lblMaxSize.Text = "Maximum File Size (in Megabytes):"
        Me.lblMaxSize.Visible = False
        '
        'txtMaxSize
        '
        Me.txtMaxSize.Enabled = False
        Me.txtMaxSize.Location = New System.Drawing.Point(304, 176)
        Me.txtMaxSize.Name = "txtMaxSize"
        Me.txtMaxSize.Size = New System.Drawing.Size(48, 20)
        Me.txtMaxSize.TabIndex = 10
        Me.txtMaxSize.Text = ""
        Me.txtMaxSize.Visible = False
        '
        'rdoSingle
        '
        Me.rdoSingle.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoSingle.Location = New System.Drawing.Point(116, 84)
        Me.rdoSingle.Name = "rdoSingle"
        Me.rdoSingle.Size = New System.Drawing.Size(440, 16)
        Me.rdoSingle.TabIndex = 5
        Me.rdoSingle.Text = "Create a single backup file."
        Me.rdoSingle.Visible = False
        '
        'rdoMulti
        '
        Me.rdoMulti.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoMulti.Location = New System.Drawing.Point(116, 112)
        Me.rdoMulti.Name = "rdoMulti"
        Me.rdoMulti.Size = New System.Drawing.Size(440, 16)
        Me.rdoMulti.TabIndex = 6
        Me.rdoMulti.Text = "Use multiple disks for backup."
        Me.rdoMulti.Visible = False
        '
        'rdoSplit
        '
        Me.rdoSplit.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoSplit.Location = New System.Drawing.Point(116, 160)
        Me.rdoSplit.Name = "rdoSplit"
        Me.rdoSplit.Size = New System.Drawing.Size(440, 16)
        Me.rdoSplit.TabIndex = 8
        Me.rdoSplit.Text = "Split the backup into multiple files."
        Me.rdoSplit.Visible = False
        '
        'frmUtBackup
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(602, 260)
        Me.Controls.Add(Me.rdoSplit)
        Me.Controls.Add(Me.rdoMulti)
        Me.Controls.Add(Me.rdoSingle)
        Me.Controls.Add(Me.txtMaxSize)
        Me.Controls.Add(Me.lblMaxSize)
        Me.Controls.Add(Me.lblProgress)
        Me.Controls.Add(Me.chkFormat)
        Me.Controls.Add(Me.prg)
        Me.Controls.Add(Me.chkAdvanced)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnFileBrowse)
        Me.Controls.Add(Me.txtFile)
        Me.Controls.Add(Me.lblFile)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.lblName)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmUtBackup"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Data Backup"
        Me.ResumeLayout(False)

    End Sub

End Class
