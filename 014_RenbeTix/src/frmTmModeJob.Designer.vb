<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTmModeJob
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

  ' Required by the Windows Form Designer
  Private components As System.ComponentModel.IContainer

  Friend WithEvents lblEmployee As System.Windows.Forms.Label
  Friend WithEvents txtEmployee As System.Windows.Forms.TextBox
  Friend WithEvents btnLeft As System.Windows.Forms.Button
  Friend WithEvents btnRight As System.Windows.Forms.Button
  Friend WithEvents lblIndex As System.Windows.Forms.Label
  Friend WithEvents lblStart As System.Windows.Forms.Label
  Friend WithEvents dtp As System.Windows.Forms.DateTimePicker
  Friend WithEvents grd As System.Windows.Forms.DataGridView
  Friend WithEvents btnSaveNext As System.Windows.Forms.Button
  Friend WithEvents btnSaveClose As System.Windows.Forms.Button
  Friend WithEvents btnClose As System.Windows.Forms.Button
  Friend WithEvents btnHelp As System.Windows.Forms.Button

  <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
    Me.lblEmployee = New System.Windows.Forms.Label
    Me.txtEmployee = New System.Windows.Forms.TextBox
    Me.btnLeft = New System.Windows.Forms.Button
    Me.btnRight = New System.Windows.Forms.Button
    Me.lblIndex = New System.Windows.Forms.Label
    Me.lblStart = New System.Windows.Forms.Label
    Me.dtp = New System.Windows.Forms.DateTimePicker
    Me.grd = New System.Windows.Forms.DataGridView
    Me.btnSaveNext = New System.Windows.Forms.Button
    Me.btnSaveClose = New System.Windows.Forms.Button
    Me.btnClose = New System.Windows.Forms.Button
    Me.btnHelp = New System.Windows.Forms.Button
    Me.SuspendLayout()
    '
    'lblEmployee
    '
    Me.lblEmployee.Location = New System.Drawing.Point(8, 12)
    Me.lblEmployee.Name = "lblEmployee"
    Me.lblEmployee.Size = New System.Drawing.Size(60, 16)
    Me.lblEmployee.TabIndex = 0
    Me.lblEmployee.Text = "Employee"
    '
    'txtEmployee
    '
    Me.txtEmployee.Location = New System.Drawing.Point(70, 10)
    Me.txtEmployee.Name = "txtEmployee"
    Me.txtEmployee.Size = New System.Drawing.Size(220, 20)
    Me.txtEmployee.TabIndex = 1
    Me.txtEmployee.Text = ""
    Me.txtEmployee.ReadOnly = True
    Me.txtEmployee.TabStop = False
    '
    'btnLeft
    '
    Me.btnLeft.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnLeft.Location = New System.Drawing.Point(296, 8)
    Me.btnLeft.Name = "btnLeft"
    Me.btnLeft.Size = New System.Drawing.Size(28, 24)
    Me.btnLeft.TabIndex = 2
    Me.btnLeft.Text = "<"
    '
    'btnRight
    '
    Me.btnRight.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnRight.Location = New System.Drawing.Point(326, 8)
    Me.btnRight.Name = "btnRight"
    Me.btnRight.Size = New System.Drawing.Size(28, 24)
    Me.btnRight.TabIndex = 3
    Me.btnRight.Text = ">"
    '
    'lblIndex
    '
    Me.lblIndex.Location = New System.Drawing.Point(360, 12)
    Me.lblIndex.Name = "lblIndex"
    Me.lblIndex.Size = New System.Drawing.Size(90, 16)
    Me.lblIndex.TabIndex = 4
    Me.lblIndex.Text = ""
    '
    'lblStart
    '
    Me.lblStart.Location = New System.Drawing.Point(460, 12)
    Me.lblStart.Name = "lblStart"
    Me.lblStart.Size = New System.Drawing.Size(56, 16)
    Me.lblStart.TabIndex = 5
    Me.lblStart.Text = "Starting"
    '
    'dtp
    '
    Me.dtp.Location = New System.Drawing.Point(518, 10)
    Me.dtp.Name = "dtp"
    Me.dtp.Size = New System.Drawing.Size(110, 20)
    Me.dtp.TabIndex = 6
    Me.dtp.Format = System.Windows.Forms.DateTimePickerFormat.Short
    '
    'grd
    '
    Me.grd.Location = New System.Drawing.Point(8, 40)
    Me.grd.Name = "grd"
    Me.grd.Size = New System.Drawing.Size(760, 260)
    Me.grd.TabIndex = 7
    Me.grd.AllowUserToAddRows = True
    Me.grd.AllowUserToDeleteRows = False
    Me.grd.RowHeadersVisible = False
    Me.grd.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    '
    'btnSaveNext
    '
    Me.btnSaveNext.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnSaveNext.Location = New System.Drawing.Point(248, 308)
    Me.btnSaveNext.Name = "btnSaveNext"
    Me.btnSaveNext.Size = New System.Drawing.Size(124, 24)
    Me.btnSaveNext.TabIndex = 8
    Me.btnSaveNext.Text = "Save && Next"
    Me.btnSaveNext.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    '
    'btnSaveClose
    '
    Me.btnSaveClose.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnSaveClose.Location = New System.Drawing.Point(380, 308)
    Me.btnSaveClose.Name = "btnSaveClose"
    Me.btnSaveClose.Size = New System.Drawing.Size(124, 24)
    Me.btnSaveClose.TabIndex = 9
    Me.btnSaveClose.Text = "Save && Close"
    Me.btnSaveClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    '
    'btnClose
    '
    Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnClose.Location = New System.Drawing.Point(512, 308)
    Me.btnClose.Name = "btnClose"
    Me.btnClose.Size = New System.Drawing.Size(124, 24)
    Me.btnClose.TabIndex = 10
    Me.btnClose.Text = "Close"
    Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    '
    'btnHelp
    '
    Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnHelp.Location = New System.Drawing.Point(644, 308)
    Me.btnHelp.Name = "btnHelp"
    Me.btnHelp.Size = New System.Drawing.Size(124, 24)
    Me.btnHelp.TabIndex = 11
    Me.btnHelp.Text = "Help"
    Me.btnHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    '
    'frmTmModeJob
    '
    Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
    Me.ClientSize = New System.Drawing.Size(776, 340)
    Me.Controls.Add(Me.lblEmployee)
    Me.Controls.Add(Me.txtEmployee)
    Me.Controls.Add(Me.btnLeft)
    Me.Controls.Add(Me.btnRight)
    Me.Controls.Add(Me.lblIndex)
    Me.Controls.Add(Me.lblStart)
    Me.Controls.Add(Me.dtp)
    Me.Controls.Add(Me.grd)
    Me.Controls.Add(Me.btnSaveNext)
    Me.Controls.Add(Me.btnSaveClose)
    Me.Controls.Add(Me.btnClose)
    Me.Controls.Add(Me.btnHelp)
    Me.CancelButton = Me.btnClose
    Me.Name = "frmTmModeJob"
    Me.Text = "Timesheet"
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub

End Class
