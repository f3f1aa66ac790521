<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEx_Employees_Setup
#Region " Windows Form Designer generated code "

  'Form overrides dispose to clean up the component list.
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
      Me.btnFileBrowse = New System.Windows.Forms.Button
      Me.lblFile = New System.Windows.Forms.Label
      Me.txtFile = New System.Windows.Forms.TextBox
      Me.btnHelp = New System.Windows.Forms.Button
      Me.btnClose = New System.Windows.Forms.Button
      Me.btnOK = New System.Windows.Forms.Button
      Me.chkSkipNoSSAN = New System.Windows.Forms.CheckBox
      Me.SuspendLayout()
      '
      'btnFileBrowse
      '
      Me.btnFileBrowse.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.btnFileBrowse.Location = New System.Drawing.Point(472, 20)
      Me.btnFileBrowse.Name = "btnFileBrowse"
      Me.btnFileBrowse.Size = New System.Drawing.Size(22, 20)
      Me.btnFileBrowse.TabIndex = 5
      Me.btnFileBrowse.TabStop = False
      Me.btnFileBrowse.Text = "..."
      '
      'lblFile
      '
      Me.lblFile.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.lblFile.Location = New System.Drawing.Point(16, 24)
      Me.lblFile.Name = "lblFile"
      Me.lblFile.Size = New System.Drawing.Size(72, 16)
      Me.lblFile.TabIndex = 3
      Me.lblFile.Text = "Export File:"
      '
      'txtFile
      '
      Me.txtFile.Location = New System.Drawing.Point(92, 20)
      Me.txtFile.Name = "txtFile"
      Me.txtFile.Size = New System.Drawing.Size(376, 20)
      Me.txtFile.TabIndex = 4
      Me.txtFile.Text = ""
      '
      'btnHelp
      '
      Me.btnHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.btnHelp.CausesValidation = False
      Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.btnHelp.Location = New System.Drawing.Point(400, 92)
      Me.btnHelp.Name = "btnHelp"
      Me.btnHelp.Size = New System.Drawing.Size(96, 24)
      Me.btnHelp.TabIndex = 19
      Me.btnHelp.Text = "Help"
      '
      'btnClose
      '
      Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
      Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.btnClose.Location = New System.Drawing.Point(296, 92)
      Me.btnClose.Name = "btnClose"
      Me.btnClose.Size = New System.Drawing.Size(96, 24)
      Me.btnClose.TabIndex = 18
      Me.btnClose.Text = "Cancel"
      '
      'btnOK
      '
      Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.btnOK.CausesValidation = False
      Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.btnOK.Location = New System.Drawing.Point(192, 92)
      Me.btnOK.Name = "btnOK"
      Me.btnOK.Size = New System.Drawing.Size(96, 24)
      Me.btnOK.TabIndex = 20
      Me.btnOK.Text = "OK"
      '
      'chkSkipNoSSAN
      '
      Me.chkSkipNoSSAN.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.chkSkipNoSSAN.Location = New System.Drawing.Point(92, 52)
      Me.chkSkipNoSSAN.Name = "chkSkipNoSSAN"
      Me.chkSkipNoSSAN.Size = New System.Drawing.Size(400, 16)
      Me.chkSkipNoSSAN.TabIndex = 21
      Me.chkSkipNoSSAN.Text = "Skip any employee without a social security number."
      '
      'frmEx_Employees_Setup
      '
      Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
      Me.ClientSize = New System.Drawing.Size(518, 136)
      Me.Controls.Add(Me.btnOK)
      Me.Controls.Add(Me.btnHelp)
      Me.Controls.Add(Me.btnClose)
      Me.Controls.Add(Me.btnFileBrowse)
      Me.Controls.Add(Me.lblFile)
      Me.Controls.Add(Me.txtFile)
      Me.Controls.Add(Me.chkSkipNoSSAN)
      Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
      Me.Name = "frmEx_Employees_Setup"
      Me.ShowInTaskbar = False
      Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
      Me.Text = " Export Employee Data Setup"
      Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnFileBrowse As System.Windows.Forms.Button
    Friend WithEvents lblFile As System.Windows.Forms.Label
    Friend WithEvents txtFile As System.Windows.Forms.TextBox
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents chkSkipNoSSAN As System.Windows.Forms.CheckBox
#End Region

End Class
