<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRpLV_Details_Setup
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
    Friend WithEvents chkSummary As System.Windows.Forms.CheckBox
    Friend WithEvents chkUseOrLose As System.Windows.Forms.CheckBox
    Friend WithEvents chkEarned As System.Windows.Forms.CheckBox
    Friend WithEvents chkUsed As System.Windows.Forms.CheckBox
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents chkAccrueDate As System.Windows.Forms.CheckBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.chkSummary = New System.Windows.Forms.CheckBox()
        Me.chkUseOrLose = New System.Windows.Forms.CheckBox()
        Me.chkEarned = New System.Windows.Forms.CheckBox()
        Me.chkUsed = New System.Windows.Forms.CheckBox()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.chkAccrueDate = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'chkSummary
        '
        Me.chkSummary.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkSummary.Location = New System.Drawing.Point(24, 20)
        Me.chkSummary.Name = "chkSummary"
        Me.chkSummary.Size = New System.Drawing.Size(268, 16)
        Me.chkSummary.TabIndex = 0
        Me.chkSummary.Text = "Include the leave balance list."
        '
        'chkUseOrLose
        '
        Me.chkUseOrLose.Enabled = False
        Me.chkUseOrLose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkUseOrLose.Location = New System.Drawing.Point(40, 60)
        Me.chkUseOrLose.Name = "chkUseOrLose"
        Me.chkUseOrLose.Size = New System.Drawing.Size(252, 16)
        Me.chkUseOrLose.TabIndex = 2
        Me.chkUseOrLose.Text = "Include the Use-or-Lose column."
        '
        'chkEarned
        '
        Me.chkEarned.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkEarned.Location = New System.Drawing.Point(24, 88)
        Me.chkEarned.Name = "chkEarned"
        Me.chkEarned.Size = New System.Drawing.Size(268, 16)
        Me.chkEarned.TabIndex = 3
        Me.chkEarned.Text = "Include the leave earned list."
        '
        'chkUsed
        '
        Me.chkUsed.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkUsed.Location = New System.Drawing.Point(24, 112)
        Me.chkUsed.Name = "chkUsed"
        Me.chkUsed.Size = New System.Drawing.Size(268, 16)
        Me.chkUsed.TabIndex = 4
        Me.chkUsed.Text = "Include the leave used list."
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(232, 156)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 7
        Me.btnHelp.Text = "Help"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(128, 156)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(24, 156)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 5
        Me.btnOK.Text = "OK"
        '
        'chkAccrueDate
        '
        Me.chkAccrueDate.Enabled = False
        Me.chkAccrueDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkAccrueDate.Location = New System.Drawing.Point(40, 40)
        Me.chkAccrueDate.Name = "chkAccrueDate"
        Me.chkAccrueDate.Size = New System.Drawing.Size(252, 16)
        Me.chkAccrueDate.TabIndex = 1
        Me.chkAccrueDate.Text = "Include the anniversary date."
        '
        'frmRpLV_Details_Setup
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(350, 200)
        Me.Controls.Add(Me.chkAccrueDate)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.chkUsed)
        Me.Controls.Add(Me.chkEarned)
        Me.Controls.Add(Me.chkUseOrLose)
        Me.Controls.Add(Me.chkSummary)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmRpLV_Details_Setup"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Leave Details Report Setup"
        Me.ResumeLayout(False)

    End Sub

End Class
