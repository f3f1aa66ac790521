Partial Class frmUtDeleteByDate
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
  Friend WithEvents lst As System.Windows.Forms.ListBox
  Friend WithEvents lblVerbiage As System.Windows.Forms.Label
  Friend WithEvents btnOK As System.Windows.Forms.Button
  Friend WithEvents btnCancel As System.Windows.Forms.Button
  Friend WithEvents btnHelp As System.Windows.Forms.Button
  Friend WithEvents chk As System.Windows.Forms.CheckBox
  Friend WithEvents lblNote As System.Windows.Forms.Label
  Friend WithEvents grp As System.Windows.Forms.GroupBox

  'Required by the Windows Form Designer
  Private components As System.ComponentModel.IContainer

  'NOTE: The following procedure is required by the Windows Form Designer
  'It can be modified using the Windows Form Designer.  
  'Do not modify it using the code editor.
  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    Me.lst = New System.Windows.Forms.ListBox
    Me.lblVerbiage = New System.Windows.Forms.Label
    Me.btnOK = New System.Windows.Forms.Button
    Me.btnCancel = New System.Windows.Forms.Button
    Me.btnHelp = New System.Windows.Forms.Button
    Me.chk = New System.Windows.Forms.CheckBox
    Me.lblNote = New System.Windows.Forms.Label
    Me.grp = New System.Windows.Forms.GroupBox
    Me.grp.SuspendLayout()
    Me.SuspendLayout()
    '
    'lst
    '
    Me.lst.Location = New System.Drawing.Point(24, 20)
    Me.lst.Name = "lst"
    Me.lst.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
    Me.lst.Size = New System.Drawing.Size(128, 277)
    Me.lst.TabIndex = 0
    '
    'lblVerbiage
    '
    Me.lblVerbiage.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblVerbiage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblVerbiage.Location = New System.Drawing.Point(176, 24)
    Me.lblVerbiage.Name = "lblVerbiage"
    Me.lblVerbiage.Size = New System.Drawing.Size(248, 104)
    Me.lblVerbiage.TabIndex = 1
    '
    'btnOK
    '
    Me.btnOK.Enabled = False
    Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnOK.Location = New System.Drawing.Point(448, 24)
    Me.btnOK.Name = "btnOK"
    Me.btnOK.Size = New System.Drawing.Size(96, 24)
    Me.btnOK.TabIndex = 3
    Me.btnOK.Text = "OK"
    '
    'btnCancel
    '
    Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnCancel.Location = New System.Drawing.Point(448, 56)
    Me.btnCancel.Name = "btnCancel"
    Me.btnCancel.Size = New System.Drawing.Size(96, 24)
    Me.btnCancel.TabIndex = 4
    Me.btnCancel.Text = "Cancel"
    '
    'btnHelp
    '
    Me.btnHelp.CausesValidation = False
    Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnHelp.Location = New System.Drawing.Point(448, 88)
    Me.btnHelp.Name = "btnHelp"
    Me.btnHelp.Size = New System.Drawing.Size(96, 24)
    Me.btnHelp.TabIndex = 5
    Me.btnHelp.Text = "Help"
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
    'grp
    '
    Me.grp.Controls.Add(Me.chk)
    Me.grp.Controls.Add(Me.lblNote)
    Me.grp.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.grp.Location = New System.Drawing.Point(172, 142)
    Me.grp.Name = "grp"
    Me.grp.Size = New System.Drawing.Size(256, 156)
    Me.grp.TabIndex = 2
    Me.grp.TabStop = False
    '
    'frmUtDeleteByDate
    '
    Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
    Me.CancelButton = Me.btnCancel
    Me.ClientSize = New System.Drawing.Size(566, 328)
    Me.Controls.Add(Me.grp)
    Me.Controls.Add(Me.btnHelp)
    Me.Controls.Add(Me.btnCancel)
    Me.Controls.Add(Me.btnOK)
    Me.Controls.Add(Me.lblVerbiage)
    Me.Controls.Add(Me.lst)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
    Me.Name = "frmUtDeleteByDate"
    Me.ShowInTaskbar = False
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
    Me.Text = " Delete Payroll Data"
    Me.grp.ResumeLayout(False)
    Me.ResumeLayout(False)

  End Sub

End Class
