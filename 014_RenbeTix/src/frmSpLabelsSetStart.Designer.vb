Partial Class frmSpLabelsSetStart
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

  ' Required by the Windows Form Designer
  Private components As System.ComponentModel.IContainer

  Friend WithEvents lblS2 As System.Windows.Forms.Label
  Friend WithEvents lblS1 As System.Windows.Forms.Label
  Friend WithEvents lblS0 As System.Windows.Forms.Label
  Friend WithEvents btnOK As System.Windows.Forms.Button
  Friend WithEvents btnCancel As System.Windows.Forms.Button
  Friend WithEvents btnHelp As System.Windows.Forms.Button
  Friend WithEvents lblS5 As System.Windows.Forms.Label
  Friend WithEvents lblS4 As System.Windows.Forms.Label
  Friend WithEvents lblS3 As System.Windows.Forms.Label
  Friend WithEvents pnl As System.Windows.Forms.Panel
  Friend WithEvents lblS8 As System.Windows.Forms.Label
  Friend WithEvents lblS7 As System.Windows.Forms.Label
  Friend WithEvents lblS6 As System.Windows.Forms.Label
  Friend WithEvents rdoLast As System.Windows.Forms.RadioButton
  Friend WithEvents rdoOne As System.Windows.Forms.RadioButton
  Friend WithEvents lblS17 As System.Windows.Forms.Label
  Friend WithEvents lblS16 As System.Windows.Forms.Label
  Friend WithEvents lblS15 As System.Windows.Forms.Label
  Friend WithEvents lblS14 As System.Windows.Forms.Label
  Friend WithEvents lblS13 As System.Windows.Forms.Label
  Friend WithEvents lblS12 As System.Windows.Forms.Label
  Friend WithEvents lblS11 As System.Windows.Forms.Label
  Friend WithEvents lblS9 As System.Windows.Forms.Label
  Friend WithEvents lblS26 As System.Windows.Forms.Label
  Friend WithEvents lblS25 As System.Windows.Forms.Label
  Friend WithEvents lblS24 As System.Windows.Forms.Label
  Friend WithEvents lblS23 As System.Windows.Forms.Label
  Friend WithEvents lblS22 As System.Windows.Forms.Label
  Friend WithEvents lblS21 As System.Windows.Forms.Label
  Friend WithEvents lblS20 As System.Windows.Forms.Label
  Friend WithEvents lblS19 As System.Windows.Forms.Label
  Friend WithEvents lblS18 As System.Windows.Forms.Label
  Friend WithEvents lblS29 As System.Windows.Forms.Label
  Friend WithEvents lblS28 As System.Windows.Forms.Label
  Friend WithEvents lblS27 As System.Windows.Forms.Label
  Friend WithEvents lblS10 As System.Windows.Forms.Label

  ' NOTE: The following procedure is required by the Windows Form Designer
  ' It can be modified using the Windows Form Designer.  
  ' Do not modify it using the code editor.
  <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
    Me.pnl = New System.Windows.Forms.Panel
    Me.lblS29 = New System.Windows.Forms.Label
    Me.lblS28 = New System.Windows.Forms.Label
    Me.lblS27 = New System.Windows.Forms.Label
    Me.lblS26 = New System.Windows.Forms.Label
    Me.lblS25 = New System.Windows.Forms.Label
    Me.lblS24 = New System.Windows.Forms.Label
    Me.lblS23 = New System.Windows.Forms.Label
    Me.lblS22 = New System.Windows.Forms.Label
    Me.lblS21 = New System.Windows.Forms.Label
    Me.lblS20 = New System.Windows.Forms.Label
    Me.lblS19 = New System.Windows.Forms.Label
    Me.lblS18 = New System.Windows.Forms.Label
    Me.lblS17 = New System.Windows.Forms.Label
    Me.lblS16 = New System.Windows.Forms.Label
    Me.lblS15 = New System.Windows.Forms.Label
    Me.lblS14 = New System.Windows.Forms.Label
    Me.lblS13 = New System.Windows.Forms.Label
    Me.lblS12 = New System.Windows.Forms.Label
    Me.lblS11 = New System.Windows.Forms.Label
    Me.lblS10 = New System.Windows.Forms.Label
    Me.lblS9 = New System.Windows.Forms.Label
    Me.lblS8 = New System.Windows.Forms.Label
    Me.lblS7 = New System.Windows.Forms.Label
    Me.lblS6 = New System.Windows.Forms.Label
    Me.lblS5 = New System.Windows.Forms.Label
    Me.lblS4 = New System.Windows.Forms.Label
    Me.lblS3 = New System.Windows.Forms.Label
    Me.lblS2 = New System.Windows.Forms.Label
    Me.lblS1 = New System.Windows.Forms.Label
    Me.lblS0 = New System.Windows.Forms.Label
    Me.btnOK = New System.Windows.Forms.Button
    Me.btnCancel = New System.Windows.Forms.Button
    Me.btnHelp = New System.Windows.Forms.Button
    Me.rdoLast = New System.Windows.Forms.RadioButton
    Me.rdoOne = New System.Windows.Forms.RadioButton
    Me.pnl.SuspendLayout()
    Me.SuspendLayout()
    '
    'pnl
    '
    Me.pnl.BackColor = System.Drawing.Color.White
    Me.pnl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.pnl.Controls.Add(Me.lblS29)
    Me.pnl.Controls.Add(Me.lblS28)
    Me.pnl.Controls.Add(Me.lblS27)
    Me.pnl.Controls.Add(Me.lblS26)
    Me.pnl.Controls.Add(Me.lblS25)
    Me.pnl.Controls.Add(Me.lblS24)
    Me.pnl.Controls.Add(Me.lblS23)
    Me.pnl.Controls.Add(Me.lblS22)
    Me.pnl.Controls.Add(Me.lblS21)
    Me.pnl.Controls.Add(Me.lblS20)
    Me.pnl.Controls.Add(Me.lblS19)
    Me.pnl.Controls.Add(Me.lblS18)
    Me.pnl.Controls.Add(Me.lblS17)
    Me.pnl.Controls.Add(Me.lblS16)
    Me.pnl.Controls.Add(Me.lblS15)
    Me.pnl.Controls.Add(Me.lblS14)
    Me.pnl.Controls.Add(Me.lblS13)
    Me.pnl.Controls.Add(Me.lblS12)
    Me.pnl.Controls.Add(Me.lblS11)
    Me.pnl.Controls.Add(Me.lblS10)
    Me.pnl.Controls.Add(Me.lblS9)
    Me.pnl.Controls.Add(Me.lblS8)
    Me.pnl.Controls.Add(Me.lblS7)
    Me.pnl.Controls.Add(Me.lblS6)
    Me.pnl.Controls.Add(Me.lblS5)
    Me.pnl.Controls.Add(Me.lblS4)
    Me.pnl.Controls.Add(Me.lblS3)
    Me.pnl.Controls.Add(Me.lblS2)
    Me.pnl.Controls.Add(Me.lblS1)
    Me.pnl.Controls.Add(Me.lblS0)
    Me.pnl.Location = New System.Drawing.Point(16, 12)
    Me.pnl.Name = "pnl"
    Me.pnl.Size = New System.Drawing.Size(162, 220)
    Me.pnl.TabIndex = 0
    '
    'lblS29
    '
    Me.lblS29.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.lblS29.Location = New System.Drawing.Point(108, 191)
    Me.lblS29.Name = "lblS29"
    Me.lblS29.Size = New System.Drawing.Size(48, 16)
    Me.lblS29.TabIndex = 29
    Me.lblS29.Text = "10, 3"
    Me.lblS29.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'lblS28
    '
    Me.lblS28.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.lblS28.Location = New System.Drawing.Point(56, 191)
    Me.lblS28.Name = "lblS28"
    Me.lblS28.Size = New System.Drawing.Size(48, 16)
    Me.lblS28.TabIndex = 28
    Me.lblS28.Text = "10, 2"
    Me.lblS28.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'lblS27
    '
    Me.lblS27.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.lblS27.Location = New System.Drawing.Point(4, 191)
    Me.lblS27.Name = "lblS27"
    Me.lblS27.Size = New System.Drawing.Size(48, 16)
    Me.lblS27.TabIndex = 27
    Me.lblS27.Text = "10, 1"
    Me.lblS27.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'lblS26
    '
    Me.lblS26.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.lblS26.Location = New System.Drawing.Point(108, 171)
    Me.lblS26.Name = "lblS26"
    Me.lblS26.Size = New System.Drawing.Size(48, 16)
    Me.lblS26.TabIndex = 26
    Me.lblS26.Text = "9, 3"
    Me.lblS26.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'lblS25
    '
    Me.lblS25.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.lblS25.Location = New System.Drawing.Point(56, 171)
    Me.lblS25.Name = "lblS25"
    Me.lblS25.Size = New System.Drawing.Size(48, 16)
    Me.lblS25.TabIndex = 25
    Me.lblS25.Text = "9, 2"
    Me.lblS25.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'lblS24
    '
    Me.lblS24.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.lblS24.Location = New System.Drawing.Point(4, 171)
    Me.lblS24.Name = "lblS24"
    Me.lblS24.Size = New System.Drawing.Size(48, 16)
    Me.lblS24.TabIndex = 24
    Me.lblS24.Text = "9, 1"
    Me.lblS24.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'lblS23
    '
    Me.lblS23.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.lblS23.Location = New System.Drawing.Point(108, 151)
    Me.lblS23.Name = "lblS23"
    Me.lblS23.Size = New System.Drawing.Size(48, 16)
    Me.lblS23.TabIndex = 23
    Me.lblS23.Text = "8, 3"
    Me.lblS23.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'lblS22
    '
    Me.lblS22.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.lblS22.Location = New System.Drawing.Point(56, 151)
    Me.lblS22.Name = "lblS22"
    Me.lblS22.Size = New System.Drawing.Size(48, 16)
    Me.lblS22.TabIndex = 22
    Me.lblS22.Text = "8, 2"
    Me.lblS22.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'lblS21
    '
    Me.lblS21.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.lblS21.Location = New System.Drawing.Point(4, 151)
    Me.lblS21.Name = "lblS21"
    Me.lblS21.Size = New System.Drawing.Size(48, 16)
    Me.lblS21.TabIndex = 21
    Me.lblS21.Text = "8, 1"
    Me.lblS21.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'lblS20
    '
    Me.lblS20.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.lblS20.Location = New System.Drawing.Point(108, 131)
    Me.lblS20.Name = "lblS20"
    Me.lblS20.Size = New System.Drawing.Size(48, 16)
    Me.lblS20.TabIndex = 20
    Me.lblS20.Text = "7, 3"
    Me.lblS20.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'lblS19
    '
    Me.lblS19.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.lblS19.Location = New System.Drawing.Point(56, 131)
    Me.lblS19.Name = "lblS19"
    Me.lblS19.Size = New System.Drawing.Size(48, 16)
    Me.lblS19.TabIndex = 19
    Me.lblS19.Text = "7, 2"
    Me.lblS19.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'lblS18
    '
    Me.lblS18.BackColor = System.Drawing.SystemColors.Window
    Me.lblS18.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.lblS18.Location = New System.Drawing.Point(4, 131)
    Me.lblS18.Name = "lblS18"
    Me.lblS18.Size = New System.Drawing.Size(48, 16)
    Me.lblS18.TabIndex = 18
    Me.lblS18.Text = "7, 1"
    Me.lblS18.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'lblS17
    '
    Me.lblS17.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.lblS17.Location = New System.Drawing.Point(108, 111)
    Me.lblS17.Name = "lblS17"
    Me.lblS17.Size = New System.Drawing.Size(48, 16)
    Me.lblS17.TabIndex = 17
    Me.lblS17.Text = "6, 3"
    Me.lblS17.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'lblS16
    '
    Me.lblS16.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.lblS16.Location = New System.Drawing.Point(56, 111)
    Me.lblS16.Name = "lblS16"
    Me.lblS16.Size = New System.Drawing.Size(48, 16)
    Me.lblS16.TabIndex = 16
    Me.lblS16.Text = "6, 2"
    Me.lblS16.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'lblS15
    '
    Me.lblS15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.lblS15.Location = New System.Drawing.Point(4, 111)
    Me.lblS15.Name = "lblS15"
    Me.lblS15.Size = New System.Drawing.Size(48, 16)
    Me.lblS15.TabIndex = 15
    Me.lblS15.Text = "6, 1"
    Me.lblS15.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'lblS14
    '
    Me.lblS14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.lblS14.Location = New System.Drawing.Point(108, 91)
    Me.lblS14.Name = "lblS14"
    Me.lblS14.Size = New System.Drawing.Size(48, 16)
    Me.lblS14.TabIndex = 14
    Me.lblS14.Text = "5, 3"
    Me.lblS14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'lblS13
    '
    Me.lblS13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.lblS13.Location = New System.Drawing.Point(56, 91)
    Me.lblS13.Name = "lblS13"
    Me.lblS13.Size = New System.Drawing.Size(48, 16)
    Me.lblS13.TabIndex = 13
    Me.lblS13.Text = "5, 2"
    Me.lblS13.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'lblS12
    '
    Me.lblS12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.lblS12.Location = New System.Drawing.Point(4, 91)
    Me.lblS12.Name = "lblS12"
    Me.lblS12.Size = New System.Drawing.Size(48, 16)
    Me.lblS12.TabIndex = 12
    Me.lblS12.Text = "5, 1"
    Me.lblS12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'lblS11
    '
    Me.lblS11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.lblS11.Location = New System.Drawing.Point(108, 71)
    Me.lblS11.Name = "lblS11"
    Me.lblS11.Size = New System.Drawing.Size(48, 16)
    Me.lblS11.TabIndex = 11
    Me.lblS11.Text = "4. 3"
    Me.lblS11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'lblS10
    '
    Me.lblS10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.lblS10.Location = New System.Drawing.Point(56, 71)
    Me.lblS10.Name = "lblS10"
    Me.lblS10.Size = New System.Drawing.Size(48, 16)
    Me.lblS10.TabIndex = 10
    Me.lblS10.Text = "4. 2"
    Me.lblS10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'lblS9
    '
    Me.lblS9.BackColor = System.Drawing.SystemColors.Window
    Me.lblS9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.lblS9.Location = New System.Drawing.Point(4, 71)
    Me.lblS9.Name = "lblS9"
    Me.lblS9.Size = New System.Drawing.Size(48, 16)
    Me.lblS9.TabIndex = 9
    Me.lblS9.Text = "4, 1"
    Me.lblS9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'lblS8
    '
    Me.lblS8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.lblS8.Location = New System.Drawing.Point(108, 51)
    Me.lblS8.Name = "lblS8"
    Me.lblS8.Size = New System.Drawing.Size(48, 16)
    Me.lblS8.TabIndex = 8
    Me.lblS8.Text = "3, 3"
    Me.lblS8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'lblS7
    '
    Me.lblS7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.lblS7.Location = New System.Drawing.Point(56, 51)
    Me.lblS7.Name = "lblS7"
    Me.lblS7.Size = New System.Drawing.Size(48, 16)
    Me.lblS7.TabIndex = 7
    Me.lblS7.Text = "3, 2"
    Me.lblS7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'lblS6
    '
    Me.lblS6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.lblS6.Location = New System.Drawing.Point(4, 51)
    Me.lblS6.Name = "lblS6"
    Me.lblS6.Size = New System.Drawing.Size(48, 16)
    Me.lblS6.TabIndex = 6
    Me.lblS6.Text = "3, 1"
    Me.lblS6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'lblS5
    '
    Me.lblS5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.lblS5.Location = New System.Drawing.Point(108, 31)
    Me.lblS5.Name = "lblS5"
    Me.lblS5.Size = New System.Drawing.Size(48, 16)
    Me.lblS5.TabIndex = 5
    Me.lblS5.Text = "2, 3"
    Me.lblS5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'lblS4
    '
    Me.lblS4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.lblS4.Location = New System.Drawing.Point(56, 31)
    Me.lblS4.Name = "lblS4"
    Me.lblS4.Size = New System.Drawing.Size(48, 16)
    Me.lblS4.TabIndex = 4
    Me.lblS4.Text = "2, 2"
    Me.lblS4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'lblS3
    '
    Me.lblS3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.lblS3.Location = New System.Drawing.Point(4, 31)
    Me.lblS3.Name = "lblS3"
    Me.lblS3.Size = New System.Drawing.Size(48, 16)
    Me.lblS3.TabIndex = 3
    Me.lblS3.Text = "2, 1"
    Me.lblS3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'lblS2
    '
    Me.lblS2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.lblS2.Location = New System.Drawing.Point(108, 11)
    Me.lblS2.Name = "lblS2"
    Me.lblS2.Size = New System.Drawing.Size(48, 16)
    Me.lblS2.TabIndex = 2
    Me.lblS2.Text = "1, 3"
    Me.lblS2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'lblS1
    '
    Me.lblS1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.lblS1.Location = New System.Drawing.Point(56, 11)
    Me.lblS1.Name = "lblS1"
    Me.lblS1.Size = New System.Drawing.Size(48, 16)
    Me.lblS1.TabIndex = 1
    Me.lblS1.Text = "1, 2"
    Me.lblS1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'lblS0
    '
    Me.lblS0.BackColor = System.Drawing.SystemColors.Window
    Me.lblS0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.lblS0.Location = New System.Drawing.Point(4, 11)
    Me.lblS0.Name = "lblS0"
    Me.lblS0.Size = New System.Drawing.Size(48, 16)
    Me.lblS0.TabIndex = 0
    Me.lblS0.Text = "1, 1"
    Me.lblS0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'btnOK
    '
    Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnOK.Location = New System.Drawing.Point(200, 16)
    Me.btnOK.Name = "btnOK"
    Me.btnOK.Size = New System.Drawing.Size(96, 24)
    Me.btnOK.TabIndex = 3
    Me.btnOK.Text = "OK"
    '
    'btnCancel
    '
    Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnCancel.Location = New System.Drawing.Point(200, 48)
    Me.btnCancel.Name = "btnCancel"
    Me.btnCancel.Size = New System.Drawing.Size(96, 24)
    Me.btnCancel.TabIndex = 4
    Me.btnCancel.Text = "Cancel"
    '
    'btnHelp
    '
    Me.btnHelp.CausesValidation = False
    Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnHelp.Location = New System.Drawing.Point(200, 80)
    Me.btnHelp.Name = "btnHelp"
    Me.btnHelp.Size = New System.Drawing.Size(96, 24)
    Me.btnHelp.TabIndex = 5
    Me.btnHelp.Text = "Help"
    '
    'rdoLast
    '
    Me.rdoLast.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.rdoLast.Location = New System.Drawing.Point(20, 244)
    Me.rdoLast.Name = "rdoLast"
    Me.rdoLast.Size = New System.Drawing.Size(276, 16)
    Me.rdoLast.TabIndex = 1
    Me.rdoLast.Text = "Remember the last position used."
    '
    'rdoOne
    '
    Me.rdoOne.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.rdoOne.Location = New System.Drawing.Point(20, 264)
    Me.rdoOne.Name = "rdoOne"
    Me.rdoOne.Size = New System.Drawing.Size(276, 16)
    Me.rdoOne.TabIndex = 2
    Me.rdoOne.Text = "Always reset to position [1, 1] after printing."
    '
    'frmSpLabelsSetStart
    '
    Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
    Me.CancelButton = Me.btnCancel
    Me.ClientSize = New System.Drawing.Size(318, 308)
    Me.Controls.Add(Me.rdoOne)
    Me.Controls.Add(Me.rdoLast)
    Me.Controls.Add(Me.btnHelp)
    Me.Controls.Add(Me.btnCancel)
    Me.Controls.Add(Me.btnOK)
    Me.Controls.Add(Me.pnl)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
    Me.Name = "frmSpLabelsSetStart"
    Me.ShowInTaskbar = False
    Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
    Me.Text = " Label Starting Position"
    Me.pnl.ResumeLayout(False)
    Me.ResumeLayout(False)

  End Sub
End Class
