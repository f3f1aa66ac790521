Partial Class frmRpFormPrint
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

   'Required by the Windows Form Designer
   Private components As System.ComponentModel.IContainer

   Friend WithEvents nupLeftRight As System.Windows.Forms.NumericUpDown
   Friend WithEvents nupUpDown As System.Windows.Forms.NumericUpDown
   Friend WithEvents lblLeftRight As System.Windows.Forms.Label
   Friend WithEvents lblUpDown As System.Windows.Forms.Label
   Friend WithEvents rdoForm As System.Windows.Forms.RadioButton
   Friend WithEvents rdoFillin As System.Windows.Forms.RadioButton
   Friend WithEvents btnOK As System.Windows.Forms.Button
   Friend WithEvents btnCancel As System.Windows.Forms.Button
   Friend WithEvents btnHelp As System.Windows.Forms.Button
   Friend WithEvents rdoBlank As System.Windows.Forms.RadioButton
   Friend WithEvents chkPause As System.Windows.Forms.CheckBox
   'NOTE: The following procedure is required by the Windows Form Designer
   'It can be modified using the Windows Form Designer.  
   'Do not modify it using the code editor.
   <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
      Me.nupLeftRight = New System.Windows.Forms.NumericUpDown()
      Me.nupUpDown = New System.Windows.Forms.NumericUpDown()
      Me.lblLeftRight = New System.Windows.Forms.Label()
      Me.lblUpDown = New System.Windows.Forms.Label()
      Me.rdoForm = New System.Windows.Forms.RadioButton()
      Me.rdoFillin = New System.Windows.Forms.RadioButton()
      Me.btnOK = New System.Windows.Forms.Button()
      Me.btnCancel = New System.Windows.Forms.Button()
      Me.btnHelp = New System.Windows.Forms.Button()
      Me.rdoBlank = New System.Windows.Forms.RadioButton()
      Me.chkPause = New System.Windows.Forms.CheckBox()
      CType(Me.nupLeftRight, System.ComponentModel.ISupportInitialize).BeginInit()
      CType(Me.nupUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
      Me.SuspendLayout()
      '
      'nupLeftRight
      '
      Me.nupLeftRight.Enabled = False
      Me.nupLeftRight.Location = New System.Drawing.Point(160, 120)
      Me.nupLeftRight.Minimum = New Decimal(New Integer() {100, 0, 0, -2147483648})
      Me.nupLeftRight.Name = "nupLeftRight"
      Me.nupLeftRight.Size = New System.Drawing.Size(56, 20)
      Me.nupLeftRight.TabIndex = 6
      '
      'nupUpDown
      '
      Me.nupUpDown.Enabled = False
      Me.nupUpDown.Location = New System.Drawing.Point(160, 96)
      Me.nupUpDown.Minimum = New Decimal(New Integer() {100, 0, 0, -2147483648})
      Me.nupUpDown.Name = "nupUpDown"
      Me.nupUpDown.Size = New System.Drawing.Size(56, 20)
      Me.nupUpDown.TabIndex = 4
      '
      'lblLeftRight
      '
      Me.lblLeftRight.Enabled = False
      Me.lblLeftRight.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.lblLeftRight.Location = New System.Drawing.Point(44, 124)
      Me.lblLeftRight.Name = "lblLeftRight"
      Me.lblLeftRight.Size = New System.Drawing.Size(112, 16)
      Me.lblLeftRight.TabIndex = 5
      Me.lblLeftRight.Text = "Left/Right Offset:"
      '
      'lblUpDown
      '
      Me.lblUpDown.Enabled = False
      Me.lblUpDown.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.lblUpDown.Location = New System.Drawing.Point(44, 100)
      Me.lblUpDown.Name = "lblUpDown"
      Me.lblUpDown.Size = New System.Drawing.Size(112, 16)
      Me.lblUpDown.TabIndex = 3
      Me.lblUpDown.Text = "Up/Down Offset:"
      '
      'rdoForm
      '
      Me.rdoForm.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.rdoForm.Location = New System.Drawing.Point(24, 24)
      Me.rdoForm.Name = "rdoForm"
      Me.rdoForm.Size = New System.Drawing.Size(236, 16)
      Me.rdoForm.TabIndex = 0
      Me.rdoForm.Text = "Generate and fill-in the form on plain paper."
      '
      'rdoFillin
      '
      Me.rdoFillin.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.rdoFillin.Location = New System.Drawing.Point(24, 72)
      Me.rdoFillin.Name = "rdoFillin"
      Me.rdoFillin.Size = New System.Drawing.Size(236, 16)
      Me.rdoFillin.TabIndex = 2
      Me.rdoFillin.Text = "Fill-in the data on an existing form."
      '
      'btnOK
      '
      Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.btnOK.Location = New System.Drawing.Point(284, 24)
      Me.btnOK.Name = "btnOK"
      Me.btnOK.Size = New System.Drawing.Size(96, 24)
      Me.btnOK.TabIndex = 8
      Me.btnOK.Text = "OK"
      '
      'btnCancel
      '
      Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.btnCancel.Location = New System.Drawing.Point(284, 56)
      Me.btnCancel.Name = "btnCancel"
      Me.btnCancel.Size = New System.Drawing.Size(96, 24)
      Me.btnCancel.TabIndex = 9
      Me.btnCancel.Text = "Cancel"
      '
      'btnHelp
      '
      Me.btnHelp.CausesValidation = False
      Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.btnHelp.Location = New System.Drawing.Point(284, 88)
      Me.btnHelp.Name = "btnHelp"
      Me.btnHelp.Size = New System.Drawing.Size(96, 24)
      Me.btnHelp.TabIndex = 10
      Me.btnHelp.Text = "Help"
      '
      'rdoBlank
      '
      Me.rdoBlank.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.rdoBlank.Location = New System.Drawing.Point(24, 48)
      Me.rdoBlank.Name = "rdoBlank"
      Me.rdoBlank.Size = New System.Drawing.Size(236, 16)
      Me.rdoBlank.TabIndex = 1
      Me.rdoBlank.Text = "Generate a blank form on plain paper."
      '
      'chkPause
      '
      Me.chkPause.Enabled = False
      Me.chkPause.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.chkPause.Location = New System.Drawing.Point(44, 148)
      Me.chkPause.Name = "chkPause"
      Me.chkPause.Size = New System.Drawing.Size(260, 16)
      Me.chkPause.TabIndex = 7
      Me.chkPause.Text = "Pause before printing each page."
      '
      'frmRpFormPrint
      '
      Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
      Me.ClientSize = New System.Drawing.Size(406, 196)
      Me.Controls.Add(Me.chkPause)
      Me.Controls.Add(Me.rdoBlank)
      Me.Controls.Add(Me.btnHelp)
      Me.Controls.Add(Me.btnCancel)
      Me.Controls.Add(Me.btnOK)
      Me.Controls.Add(Me.rdoFillin)
      Me.Controls.Add(Me.rdoForm)
      Me.Controls.Add(Me.nupLeftRight)
      Me.Controls.Add(Me.nupUpDown)
      Me.Controls.Add(Me.lblLeftRight)
      Me.Controls.Add(Me.lblUpDown)
      Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
      Me.Name = "frmRpFormPrint"
      Me.ShowInTaskbar = False
      Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
      CType(Me.nupLeftRight, System.ComponentModel.ISupportInitialize).EndInit()
      CType(Me.nupUpDown, System.ComponentModel.ISupportInitialize).EndInit()
      Me.ResumeLayout(False)

   End Sub

End Class
