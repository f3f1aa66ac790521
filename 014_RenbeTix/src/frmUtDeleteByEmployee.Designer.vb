<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmUtDeleteByEmployee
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
    Friend WithEvents lstEmployees As System.Windows.Forms.ListBox
    Friend WithEvents chkInactive As System.Windows.Forms.CheckBox
    Friend WithEvents lblEmployees As System.Windows.Forms.Label
    Friend WithEvents lstDates As System.Windows.Forms.ListBox
    Friend WithEvents lblDates As System.Windows.Forms.Label
    Friend WithEvents grp As System.Windows.Forms.GroupBox
    Friend WithEvents chk As System.Windows.Forms.CheckBox
    Friend WithEvents lblNote As System.Windows.Forms.Label
    Friend WithEvents lblVerbiage As System.Windows.Forms.Label
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lstEmployees = New System.Windows.Forms.ListBox
        Me.chkInactive = New System.Windows.Forms.CheckBox
        Me.lblEmployees = New System.Windows.Forms.Label
        Me.lstDates = New System.Windows.Forms.ListBox
        Me.lblDates = New System.Windows.Forms.Label
        Me.grp = New System.Windows.Forms.GroupBox
        Me.chk = New System.Windows.Forms.CheckBox
        Me.lblNote = New System.Windows.Forms.Label
        Me.lblVerbiage = New System.Windows.Forms.Label
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.grp.SuspendLayout()
        Me.SuspendLayout()
        '
        'lstEmployees
        '
        Me.lstEmployees.Location = New System.Drawing.Point(24, 32)
        Me.lstEmployees.Name = "lstEmployees"
        Me.lstEmployees.Size = New System.Drawing.Size(252, 277)
        Me.lstEmployees.TabIndex = 1
        '
        'chkInactive
        '
        Me.chkInactive.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkInactive.Location = New System.Drawing.Point(24, 320)
        Me.chkInactive.Name = "chkInactive"
        Me.chkInactive.Size = New System.Drawing.Size(168, 16)
        Me.chkInactive.TabIndex = 2
        Me.chkInactive.Text = "Include inactive employees"
        '
        'lblEmployees
        '
        Me.lblEmployees.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblEmployees.Location = New System.Drawing.Point(28, 16)
        Me.lblEmployees.Name = "lblEmployees"
        Me.lblEmployees.Size = New System.Drawing.Size(100, 16)
        Me.lblEmployees.TabIndex = 0
        Me.lblEmployees.Text = "Employees"
        '
        'lstDates
        '
        Me.lstDates.Location = New System.Drawing.Point(292, 32)
        Me.lstDates.Name = "lstDates"
        Me.lstDates.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstDates.Size = New System.Drawing.Size(128, 277)
        Me.lstDates.TabIndex = 4
        '
        'lblDates
        '
        Me.lblDates.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDates.Location = New System.Drawing.Point(296, 16)
        Me.lblDates.Name = "lblDates"
        Me.lblDates.Size = New System.Drawing.Size(100, 16)
        Me.lblDates.TabIndex = 3
        Me.lblDates.Text = "Pay Dates"
        '
        'grp
        '
        Me.grp.Controls.Add(Me.chk)
        Me.grp.Controls.Add(Me.lblNote)
        Me.grp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grp.Location = New System.Drawing.Point(432, 154)
        Me.grp.Name = "grp"
        Me.grp.Size = New System.Drawing.Size(256, 156)
        Me.grp.TabIndex = 6
        Me.grp.TabStop = False
        '
        'chk
        '
        Me.chk.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chk.Location = New System.Drawing.Point(20, 20)
        Me.chk.Name = "chk"
        Me.chk.Size = New System.Drawing.Size(208, 20)
        Me.chk.TabIndex = 0
        Me.chk.Text = "Mark records as voided."
        '
        'lblNote
        '
        Me.lblNote.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblNote.Location = New System.Drawing.Point(20, 48)
        Me.lblNote.Name = "lblNote"
        Me.lblNote.Size = New System.Drawing.Size(220, 84)
        Me.lblNote.TabIndex = 1
        Me.lblNote.Text = "Note: This option will mark payroll records that have been assigned check numbers" & _
            ", records for which a check has been printed, records for which direct data has " & _
            "been processed and records that have been exported as void rather than deleted."
        '
        'lblVerbiage
        '
        Me.lblVerbiage.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblVerbiage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVerbiage.Location = New System.Drawing.Point(436, 36)
        Me.lblVerbiage.Name = "lblVerbiage"
        Me.lblVerbiage.Size = New System.Drawing.Size(248, 104)
        Me.lblVerbiage.TabIndex = 5
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(592, 332)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 9
        Me.btnHelp.Text = "Help"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(488, 332)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 8
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.Enabled = False
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(384, 332)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 7
        Me.btnOK.Text = "OK"
        '
        'frmUtDeleteByEmployee
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(710, 384)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.grp)
        Me.Controls.Add(Me.lblVerbiage)
        Me.Controls.Add(Me.lblDates)
        Me.Controls.Add(Me.lstDates)
        Me.Controls.Add(Me.lblEmployees)
        Me.Controls.Add(Me.chkInactive)
        Me.Controls.Add(Me.lstEmployees)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmUtDeleteByEmployee"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Delete Payroll Data by Employee"
        Me.grp.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
