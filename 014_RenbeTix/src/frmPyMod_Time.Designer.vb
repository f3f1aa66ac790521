Partial Class frmPyMod_Time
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
  Friend WithEvents txtHours As System.Windows.Forms.TextBox
  Friend WithEvents lblHours As System.Windows.Forms.Label
  Friend WithEvents lblMinutes As System.Windows.Forms.Label
  Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
  Friend WithEvents btnOK As System.Windows.Forms.Button
  Friend WithEvents btnCancel As System.Windows.Forms.Button

  'Required by the Windows Form Designer
  Private components As System.ComponentModel.IContainer

  'NOTE: The following procedure is required by the Windows Form Designer
  'It can be modified using the Windows Form Designer.  
  'Do not modify it using the code editor.
  <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
    Me.txtHours = New System.Windows.Forms.TextBox
    Me.lblHours = New System.Windows.Forms.Label
    Me.lblMinutes = New System.Windows.Forms.Label
    Me.TextBox1 = New System.Windows.Forms.TextBox
    Me.btnOK = New System.Windows.Forms.Button
    Me.btnCancel = New System.Windows.Forms.Button
    Me.SuspendLayout()
    '
    'txtHours
    '
    Me.txtHours.Location = New System.Drawing.Point(60, 16)
    Me.txtHours.Name = "txtHours"
    Me.txtHours.Size = New System.Drawing.Size(44, 20)
    Me.txtHours.TabIndex = 1
    Me.txtHours.Text = ""
    '
    'lblHours
    '
    Me.lblHours.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblHours.Location = New System.Drawing.Point(16, 20)
    Me.lblHours.Name = "lblHours"
    Me.lblHours.Size = New System.Drawing.Size(40, 16)
    Me.lblHours.TabIndex = 0
    Me.lblHours.Text = "Hours:"
    '
    'lblMinutes
    '
    Me.lblMinutes.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblMinutes.Location = New System.Drawing.Point(116, 20)
    Me.lblMinutes.Name = "lblMinutes"
    Me.lblMinutes.Size = New System.Drawing.Size(41, 16)
    Me.lblMinutes.TabIndex = 2
    Me.lblMinutes.Text = "Minutes:"
    '
    'TextBox1
    '
    Me.TextBox1.Location = New System.Drawing.Point(160, 16)
    Me.TextBox1.Name = "TextBox1"
    Me.TextBox1.Size = New System.Drawing.Size(45, 20)
    Me.TextBox1.TabIndex = 3
    Me.TextBox1.Text = ""
    '
    'btnOK
    '
    Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnOK.Location = New System.Drawing.Point(16, 52)
    Me.btnOK.Name = "btnOK"
    Me.btnOK.Size = New System.Drawing.Size(92, 24)
    Me.btnOK.TabIndex = 4
    Me.btnOK.Text = "OK"
    '
    'btnCancel
    '
    Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnCancel.Location = New System.Drawing.Point(116, 52)
    Me.btnCancel.Name = "btnCancel"
    Me.btnCancel.Size = New System.Drawing.Size(92, 24)
    Me.btnCancel.TabIndex = 5
    Me.btnCancel.Text = "Cancel"
    '
    'frmPyMod_Time
    '
    Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
    Me.CancelButton = Me.btnCancel
    Me.ClientSize = New System.Drawing.Size(222, 92)
    Me.Controls.Add(Me.btnCancel)
    Me.Controls.Add(Me.btnOK)
    Me.Controls.Add(Me.lblMinutes)
    Me.Controls.Add(Me.TextBox1)
    Me.Controls.Add(Me.lblHours)
    Me.Controls.Add(Me.txtHours)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
    Me.Name = "frmPyMod_Time"
    Me.Text = " Enter Time"
    Me.ResumeLayout(False)

  End Sub

End Class
