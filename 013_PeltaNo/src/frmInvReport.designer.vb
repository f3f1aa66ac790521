<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInvReport
  Inherits System.Windows.Forms.Form

  'Form overrides dispose to clean up the component list.
  Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
    If disposing AndAlso components IsNot Nothing Then
      components.Dispose()
    End If
    MyBase.Dispose(disposing)
  End Sub
  Friend WithEvents pnl As System.Windows.Forms.Panel
  Friend WithEvents ppv As System.Windows.Forms.PrintPreviewControl
  Friend WithEvents btnClose As System.Windows.Forms.Button
  Friend WithEvents btnPrint As System.Windows.Forms.Button
  Friend WithEvents btnPrevious As System.Windows.Forms.Button
  Friend WithEvents btnNext As System.Windows.Forms.Button
  Friend WithEvents btnEmail As System.Windows.Forms.Button
  Friend WithEvents btnSetup As System.Windows.Forms.Button
  Friend WithEvents btnHelp As System.Windows.Forms.Button
  Friend WithEvents btnFile As System.Windows.Forms.Button

  'Required by the Windows Form Designer
  Private components As System.ComponentModel.IContainer

  'NOTE: The following procedure is required by the Windows Form Designer
  'It can be modified using the Windows Form Designer.  
  'Do not modify it using the code editor.
  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    Me.btnClose = New System.Windows.Forms.Button
    Me.pnl = New System.Windows.Forms.Panel
    Me.btnFile = New System.Windows.Forms.Button
    Me.btnHelp = New System.Windows.Forms.Button
    Me.btnSetup = New System.Windows.Forms.Button
    Me.btnEmail = New System.Windows.Forms.Button
    Me.btnNext = New System.Windows.Forms.Button
    Me.btnPrevious = New System.Windows.Forms.Button
    Me.btnPrint = New System.Windows.Forms.Button
    Me.ppv = New System.Windows.Forms.PrintPreviewControl
    Me.pnl.SuspendLayout()
    Me.SuspendLayout()
    '
    'btnClose
    '
    Me.btnClose.Anchor = System.Windows.Forms.AnchorStyles.Left
    Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnClose.Location = New System.Drawing.Point(4, 2)
    Me.btnClose.Name = "btnClose"
    Me.btnClose.Size = New System.Drawing.Size(96, 24)
    Me.btnClose.TabIndex = 2
    Me.btnClose.Text = "Close"
    '
    'pnl
    '
    Me.pnl.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.pnl.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.pnl.Controls.Add(Me.btnFile)
    Me.pnl.Controls.Add(Me.btnHelp)
    Me.pnl.Controls.Add(Me.btnSetup)
    Me.pnl.Controls.Add(Me.btnEmail)
    Me.pnl.Controls.Add(Me.btnNext)
    Me.pnl.Controls.Add(Me.btnPrevious)
    Me.pnl.Controls.Add(Me.btnPrint)
    Me.pnl.Controls.Add(Me.btnClose)
    Me.pnl.Location = New System.Drawing.Point(0, 440)
    Me.pnl.Name = "pnl"
    Me.pnl.Size = New System.Drawing.Size(842, 32)
    Me.pnl.TabIndex = 3
    '
    'btnFile
    '
    Me.btnFile.Anchor = System.Windows.Forms.AnchorStyles.Left
    Me.btnFile.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.btnFile.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnFile.Location = New System.Drawing.Point(404, 2)
    Me.btnFile.Name = "btnFile"
    Me.btnFile.Size = New System.Drawing.Size(96, 24)
    Me.btnFile.TabIndex = 114
    Me.btnFile.Text = "File..."
    Me.btnFile.Visible = False
    '
    'btnHelp
    '
    Me.btnHelp.Anchor = System.Windows.Forms.AnchorStyles.Right
    Me.btnHelp.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnHelp.Location = New System.Drawing.Point(740, 2)
    Me.btnHelp.Name = "btnHelp"
    Me.btnHelp.Size = New System.Drawing.Size(96, 24)
    Me.btnHelp.TabIndex = 12
    Me.btnHelp.Text = "Help"
    '
    'btnSetup
    '
    Me.btnSetup.Anchor = System.Windows.Forms.AnchorStyles.Left
    Me.btnSetup.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.btnSetup.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnSetup.Location = New System.Drawing.Point(604, 2)
    Me.btnSetup.Name = "btnSetup"
    Me.btnSetup.Size = New System.Drawing.Size(96, 24)
    Me.btnSetup.TabIndex = 11
    Me.btnSetup.Text = "Setup"
    '
    'btnEmail
    '
    Me.btnEmail.Anchor = System.Windows.Forms.AnchorStyles.Left
    Me.btnEmail.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.btnEmail.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnEmail.Location = New System.Drawing.Point(504, 2)
    Me.btnEmail.Name = "btnEmail"
    Me.btnEmail.Size = New System.Drawing.Size(96, 24)
    Me.btnEmail.TabIndex = 10
    Me.btnEmail.Text = "Email"
    '
    'btnNext
    '
    Me.btnNext.Anchor = System.Windows.Forms.AnchorStyles.Left
    Me.btnNext.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.btnNext.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnNext.Location = New System.Drawing.Point(304, 2)
    Me.btnNext.Name = "btnNext"
    Me.btnNext.Size = New System.Drawing.Size(96, 24)
    Me.btnNext.TabIndex = 5
    Me.btnNext.Text = "Next"
    '
    'btnPrevious
    '
    Me.btnPrevious.Anchor = System.Windows.Forms.AnchorStyles.Left
    Me.btnPrevious.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.btnPrevious.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnPrevious.Location = New System.Drawing.Point(204, 2)
    Me.btnPrevious.Name = "btnPrevious"
    Me.btnPrevious.Size = New System.Drawing.Size(96, 24)
    Me.btnPrevious.TabIndex = 4
    Me.btnPrevious.Text = "Previous"
    '
    'btnPrint
    '
    Me.btnPrint.Anchor = System.Windows.Forms.AnchorStyles.Left
    Me.btnPrint.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.btnPrint.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnPrint.Location = New System.Drawing.Point(104, 2)
    Me.btnPrint.Name = "btnPrint"
    Me.btnPrint.Size = New System.Drawing.Size(96, 24)
    Me.btnPrint.TabIndex = 3
    Me.btnPrint.Text = "Print"
    '
    'ppv
    '
    Me.ppv.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.ppv.AutoZoom = False
    Me.ppv.Location = New System.Drawing.Point(0, 0)
    Me.ppv.Name = "ppv"
    Me.ppv.Size = New System.Drawing.Size(842, 440)
    Me.ppv.TabIndex = 4
    Me.ppv.Zoom = 1
    '
    'frmInvReport
    '
    Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
    Me.CancelButton = Me.btnClose
    Me.ClientSize = New System.Drawing.Size(842, 470)
    Me.Controls.Add(Me.ppv)
    Me.Controls.Add(Me.pnl)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
    Me.MinimizeBox = False
    Me.Name = "frmInvReport"
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    Me.Text = " Report"
    Me.pnl.ResumeLayout(False)
    Me.ResumeLayout(False)

  End Sub

End Class
