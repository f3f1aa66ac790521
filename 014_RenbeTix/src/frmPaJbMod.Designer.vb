<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPaJbMod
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

  Friend WithEvents lblJb As System.Windows.Forms.Label
  Friend WithEvents lstJb As System.Windows.Forms.ListBox
  Friend WithEvents btnAdd As System.Windows.Forms.Button
  Friend WithEvents btnCopy As System.Windows.Forms.Button
  Friend WithEvents btnDelete As System.Windows.Forms.Button
  Friend WithEvents lblJ1 As System.Windows.Forms.Label
  Friend WithEvents cboJ1 As System.Windows.Forms.ComboBox
  Friend WithEvents lblJ2 As System.Windows.Forms.Label
  Friend WithEvents cboJ2 As System.Windows.Forms.ComboBox
  Friend WithEvents lblJ3 As System.Windows.Forms.Label
  Friend WithEvents cboJ3 As System.Windows.Forms.ComboBox
  Friend WithEvents lblGrid As System.Windows.Forms.Label
  Friend WithEvents grdCmp As System.Windows.Forms.DataGridView
  Friend WithEvents btnOK As System.Windows.Forms.Button
  Friend WithEvents btnCancel As System.Windows.Forms.Button
  Friend WithEvents btnHelp As System.Windows.Forms.Button

  <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
    Me.lblJb = New System.Windows.Forms.Label
    Me.lstJb = New System.Windows.Forms.ListBox
    Me.btnAdd = New System.Windows.Forms.Button
    Me.btnCopy = New System.Windows.Forms.Button
    Me.btnDelete = New System.Windows.Forms.Button
    Me.lblJ1 = New System.Windows.Forms.Label
    Me.cboJ1 = New System.Windows.Forms.ComboBox
    Me.lblJ2 = New System.Windows.Forms.Label
    Me.cboJ2 = New System.Windows.Forms.ComboBox
    Me.lblJ3 = New System.Windows.Forms.Label
    Me.cboJ3 = New System.Windows.Forms.ComboBox
    Me.lblGrid = New System.Windows.Forms.Label
    Me.grdCmp = New System.Windows.Forms.DataGridView
    Me.btnOK = New System.Windows.Forms.Button
    Me.btnCancel = New System.Windows.Forms.Button
    Me.btnHelp = New System.Windows.Forms.Button
    Me.SuspendLayout()
    '
    'lblJb
    '
    Me.lblJb.Location = New System.Drawing.Point(8, 8)
    Me.lblJb.Name = "lblJb"
    Me.lblJb.Size = New System.Drawing.Size(200, 16)
    Me.lblJb.TabIndex = 0
    Me.lblJb.Text = "Job packages"
    '
    'lstJb
    '
    Me.lstJb.Location = New System.Drawing.Point(8, 26)
    Me.lstJb.Name = "lstJb"
    Me.lstJb.Size = New System.Drawing.Size(300, 95)
    Me.lstJb.TabIndex = 1
    Me.lstJb.IntegralHeight = False
    '
    'btnAdd
    '
    Me.btnAdd.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnAdd.Location = New System.Drawing.Point(316, 26)
    Me.btnAdd.Name = "btnAdd"
    Me.btnAdd.Size = New System.Drawing.Size(80, 24)
    Me.btnAdd.TabIndex = 2
    Me.btnAdd.Text = "Add"
    '
    'btnCopy
    '
    Me.btnCopy.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnCopy.Location = New System.Drawing.Point(316, 54)
    Me.btnCopy.Name = "btnCopy"
    Me.btnCopy.Size = New System.Drawing.Size(80, 24)
    Me.btnCopy.TabIndex = 3
    Me.btnCopy.Text = "Copy"
    '
    'btnDelete
    '
    Me.btnDelete.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnDelete.Location = New System.Drawing.Point(316, 82)
    Me.btnDelete.Name = "btnDelete"
    Me.btnDelete.Size = New System.Drawing.Size(80, 24)
    Me.btnDelete.TabIndex = 4
    Me.btnDelete.Text = "Delete"
    '
    'lblJ1
    '
    Me.lblJ1.Location = New System.Drawing.Point(8, 132)
    Me.lblJ1.Name = "lblJ1"
    Me.lblJ1.Size = New System.Drawing.Size(60, 16)
    Me.lblJ1.TabIndex = 5
    Me.lblJ1.Text = "Job 1"
    '
    'cboJ1
    '
    Me.cboJ1.Location = New System.Drawing.Point(70, 130)
    Me.cboJ1.Name = "cboJ1"
    Me.cboJ1.Size = New System.Drawing.Size(160, 21)
    Me.cboJ1.TabIndex = 6
    Me.cboJ1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    '
    'lblJ2
    '
    Me.lblJ2.Location = New System.Drawing.Point(8, 157)
    Me.lblJ2.Name = "lblJ2"
    Me.lblJ2.Size = New System.Drawing.Size(60, 16)
    Me.lblJ2.TabIndex = 7
    Me.lblJ2.Text = "Job 2"
    '
    'cboJ2
    '
    Me.cboJ2.Location = New System.Drawing.Point(70, 155)
    Me.cboJ2.Name = "cboJ2"
    Me.cboJ2.Size = New System.Drawing.Size(160, 21)
    Me.cboJ2.TabIndex = 8
    Me.cboJ2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    '
    'lblJ3
    '
    Me.lblJ3.Location = New System.Drawing.Point(8, 182)
    Me.lblJ3.Name = "lblJ3"
    Me.lblJ3.Size = New System.Drawing.Size(60, 16)
    Me.lblJ3.TabIndex = 9
    Me.lblJ3.Text = "Job 3"
    '
    'cboJ3
    '
    Me.cboJ3.Location = New System.Drawing.Point(70, 180)
    Me.cboJ3.Name = "cboJ3"
    Me.cboJ3.Size = New System.Drawing.Size(160, 21)
    Me.cboJ3.TabIndex = 10
    Me.cboJ3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    '
    'lblGrid
    '
    Me.lblGrid.Location = New System.Drawing.Point(8, 208)
    Me.lblGrid.Name = "lblGrid"
    Me.lblGrid.Size = New System.Drawing.Size(200, 16)
    Me.lblGrid.TabIndex = 11
    Me.lblGrid.Text = "Compensation"
    '
    'grdCmp
    '
    Me.grdCmp.Location = New System.Drawing.Point(8, 226)
    Me.grdCmp.Name = "grdCmp"
    Me.grdCmp.Size = New System.Drawing.Size(412, 150)
    Me.grdCmp.TabIndex = 12
    Me.grdCmp.AllowUserToAddRows = False
    Me.grdCmp.AllowUserToDeleteRows = False
    Me.grdCmp.RowHeadersVisible = False
    '
    'btnOK
    '
    Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnOK.Location = New System.Drawing.Point(428, 26)
    Me.btnOK.Name = "btnOK"
    Me.btnOK.Size = New System.Drawing.Size(80, 24)
    Me.btnOK.TabIndex = 13
    Me.btnOK.Text = "OK"
    '
    'btnCancel
    '
    Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnCancel.Location = New System.Drawing.Point(428, 54)
    Me.btnCancel.Name = "btnCancel"
    Me.btnCancel.Size = New System.Drawing.Size(80, 24)
    Me.btnCancel.TabIndex = 14
    Me.btnCancel.Text = "Cancel"
    '
    'btnHelp
    '
    Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnHelp.Location = New System.Drawing.Point(428, 82)
    Me.btnHelp.Name = "btnHelp"
    Me.btnHelp.Size = New System.Drawing.Size(80, 24)
    Me.btnHelp.TabIndex = 15
    Me.btnHelp.Text = "Help"
    '
    'frmPaJbMod
    '
    Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
    Me.ClientSize = New System.Drawing.Size(516, 386)
    Me.Controls.Add(Me.lblJb)
    Me.Controls.Add(Me.lstJb)
    Me.Controls.Add(Me.btnAdd)
    Me.Controls.Add(Me.btnCopy)
    Me.Controls.Add(Me.btnDelete)
    Me.Controls.Add(Me.lblJ1)
    Me.Controls.Add(Me.cboJ1)
    Me.Controls.Add(Me.lblJ2)
    Me.Controls.Add(Me.cboJ2)
    Me.Controls.Add(Me.lblJ3)
    Me.Controls.Add(Me.cboJ3)
    Me.Controls.Add(Me.lblGrid)
    Me.Controls.Add(Me.grdCmp)
    Me.Controls.Add(Me.btnOK)
    Me.Controls.Add(Me.btnCancel)
    Me.Controls.Add(Me.btnHelp)
    Me.CancelButton = Me.btnCancel
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.ShowInTaskbar = False
    Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
    Me.Name = "frmPaJbMod"
    Me.Text = "Job Costing"
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub

End Class
