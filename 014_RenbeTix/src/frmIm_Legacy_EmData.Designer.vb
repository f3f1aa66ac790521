<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmIm_Legacy_EmData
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

  Friend WithEvents lblFile As System.Windows.Forms.Label
  Friend WithEvents txtFile As System.Windows.Forms.TextBox
  Friend WithEvents btnFileBrowse As System.Windows.Forms.Button
  Friend WithEvents btnView As System.Windows.Forms.Button
  Friend WithEvents btnImport As System.Windows.Forms.Button
  Friend WithEvents btnClose As System.Windows.Forms.Button
  Friend WithEvents btnHelp As System.Windows.Forms.Button

  <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
    Me.lblFile = New System.Windows.Forms.Label
    Me.txtFile = New System.Windows.Forms.TextBox
    Me.btnFileBrowse = New System.Windows.Forms.Button
    Me.btnView = New System.Windows.Forms.Button
    Me.btnImport = New System.Windows.Forms.Button
    Me.btnClose = New System.Windows.Forms.Button
    Me.btnHelp = New System.Windows.Forms.Button
    Me.SuspendLayout()
    '
    'lblFile
    '
    Me.lblFile.Location = New System.Drawing.Point(8, 14)
    Me.lblFile.Name = "lblFile"
    Me.lblFile.Size = New System.Drawing.Size(70, 16)
    Me.lblFile.TabIndex = 0
    Me.lblFile.Text = "Import file"
    '
    'txtFile
    '
    Me.txtFile.Location = New System.Drawing.Point(80, 12)
    Me.txtFile.Name = "txtFile"
    Me.txtFile.Size = New System.Drawing.Size(300, 20)
    Me.txtFile.TabIndex = 1
    Me.txtFile.Text = ""
    '
    'btnFileBrowse
    '
    Me.btnFileBrowse.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnFileBrowse.Location = New System.Drawing.Point(384, 10)
    Me.btnFileBrowse.Name = "btnFileBrowse"
    Me.btnFileBrowse.Size = New System.Drawing.Size(28, 24)
    Me.btnFileBrowse.TabIndex = 2
    Me.btnFileBrowse.Text = "..."
    '
    'btnView
    '
    Me.btnView.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnView.Location = New System.Drawing.Point(8, 44)
    Me.btnView.Name = "btnView"
    Me.btnView.Size = New System.Drawing.Size(96, 24)
    Me.btnView.TabIndex = 3
    Me.btnView.Text = "View"
    '
    'btnImport
    '
    Me.btnImport.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnImport.Location = New System.Drawing.Point(110, 44)
    Me.btnImport.Name = "btnImport"
    Me.btnImport.Size = New System.Drawing.Size(96, 24)
    Me.btnImport.TabIndex = 4
    Me.btnImport.Text = "Import"
    '
    'btnClose
    '
    Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnClose.Location = New System.Drawing.Point(212, 44)
    Me.btnClose.Name = "btnClose"
    Me.btnClose.Size = New System.Drawing.Size(96, 24)
    Me.btnClose.TabIndex = 5
    Me.btnClose.Text = "Close"
    '
    'btnHelp
    '
    Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnHelp.Location = New System.Drawing.Point(314, 44)
    Me.btnHelp.Name = "btnHelp"
    Me.btnHelp.Size = New System.Drawing.Size(96, 24)
    Me.btnHelp.TabIndex = 6
    Me.btnHelp.Text = "Help"
    '
    'frmIm_Legacy_EmData
    '
    Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
    Me.ClientSize = New System.Drawing.Size(420, 78)
    Me.Controls.Add(Me.lblFile)
    Me.Controls.Add(Me.txtFile)
    Me.Controls.Add(Me.btnFileBrowse)
    Me.Controls.Add(Me.btnView)
    Me.Controls.Add(Me.btnImport)
    Me.Controls.Add(Me.btnClose)
    Me.Controls.Add(Me.btnHelp)
    Me.CancelButton = Me.btnClose
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
    Me.MaximizeBox = False
    Me.Name = "frmIm_Legacy_EmData"
    Me.Text = "Legacy Data Import"
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub

End Class
