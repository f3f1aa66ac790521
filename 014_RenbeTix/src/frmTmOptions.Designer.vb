Partial Class frmTmOptions

#Region " Windows Form Designer generated code "

    Friend WithEvents chkSkipExisting As System.Windows.Forms.CheckBox
    Friend WithEvents chkWeekLimit As System.Windows.Forms.CheckBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button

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
        Me.chkSkipExisting = New System.Windows.Forms.CheckBox()
        Me.chkWeekLimit = New System.Windows.Forms.CheckBox()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'chkSkipExisting
        '
        Me.chkSkipExisting.Location = New System.Drawing.Point(16, 16)
        Me.chkSkipExisting.Name = "chkSkipExisting"
        Me.chkSkipExisting.Size = New System.Drawing.Size(300, 20)
        Me.chkSkipExisting.TabIndex = 0
        Me.chkSkipExisting.Text = "Skip employees who already have payroll for the period"
        '
        'chkWeekLimit
        '
        Me.chkWeekLimit.Location = New System.Drawing.Point(16, 44)
        Me.chkWeekLimit.Name = "chkWeekLimit"
        Me.chkWeekLimit.Size = New System.Drawing.Size(300, 20)
        Me.chkWeekLimit.TabIndex = 1
        Me.chkWeekLimit.Text = "Warn when the period exceeds one week"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(116, 80)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 2
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(220, 80)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "Cancel"
        '
        'frmTmOptions
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(332, 116)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.chkSkipExisting, Me.chkWeekLimit, Me.btnOK, Me.btnCancel})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTmOptions"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = " Timesheet Processing Options"
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
